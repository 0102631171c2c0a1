<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test for each thing the program does, then the rules those rest on.</summary>
Public Class OpenLinkTests

    ''' <summary>The settings of a program that has started once: it starts hidden.</summary>
    Private Const STARTED As String = "APPSTART:True"
    ''' <summary>
    ''' The list files separate an item's fields with a tab, so every hand-written list line in
    ''' these tests is built with T.
    ''' </summary>
    Private Const T As String = ControlChars.Tab
    ''' <summary>The separator between the fields of an item as the program writes it.</summary>
    Private Shared ReadOnly SEP As String = T & New String(" "c, 44)

    ''' <summary>An item's fields (label, name, path) without the padding.</summary>
    Private Shared Function Fields(ByVal item As Object) As String()
        ' Splits on tabs and trims the 44-space padding, so "Memo" & SEP & "memo.txt" & SEP &
        ' "/w/memo.txt" gives Memo, memo.txt, /w/memo.txt; a two-field line such as "Work" & T &
        ' "/w/Work" is loaded as three fields, with the last path name used for both label and
        ' name.
        Return item.ToString.Split(ControlChars.Tab).Select(Function(x) x.Trim).ToArray
    End Function

    <Fact>
    Public Sub FirstStartShowsWindowAtCornerAndSavesAppStart()
        ' With no settings file the program counts as starting for the first time, so it shows
        ' itself and gives its auto-start hint.
        Using host As New FormHost()
            Dim f = host.Form
            Dim area = Screen.GetWorkingArea(f)
            Assert.True(f.Visible)
            ' The window's bottom-right corner sits on the bottom-right corner of the working
            ' area, not of the full screen bounds.
            Assert.Equal(area.Height - f.Height, f.Top)
            Assert.Equal(area.Width - f.Width, f.Left)
            Assert.Matches("^OpenLink ver : \d+\.\d+\.\d+\.\d+$", f.Text)
            Assert.False(f.ControlBox)
            Assert.NotNull(f.objNotifyIcon.Icon)
            Assert.Equal("次回より自動起動する場合は、" & vbCrLf & "画面右上の[s]ボタンを押してください.", Assert.Single(host.Messages))
            ' The first start writes APPSTART:True, so the next start stays hidden.
            Assert.Contains("APPSTART:True", File.ReadAllLines(host.SettingsFile))
        End Using
    End Sub

    <Fact>
    Public Sub LaterStartStaysHiddenAndReadsBothLists()
        ' The folder line has only two fields and the file line three, so this checks that both
        ' layouts are read into the same three-field form.
        Using host As New FormHost(STARTED, folders:="Work" & T & "/w/Work",
                                   files:="Memo" & SEP & "memo.txt" & SEP & "/w/memo.txt")
            Assert.False(host.Form.Visible)
            Assert.Equal({"Work", "Work", "/w/Work"}, Fields(Assert.Single(host.Form.LstFolder.Items)))
            Assert.Equal({"Memo", "memo.txt", "/w/memo.txt"}, Fields(Assert.Single(host.Form.LstFile.Items)))
            Assert.Empty(host.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub TrayIconClickShowsWindowAtCornerOnTopAndSecondClickHides()
        Using host As New FormHost(STARTED, folders:="Work" & T & "/w/Work")
            Dim f = host.Form
            f.LstFolder.SelectedIndex = 0
            ' Moving the window away first shows that a tray click puts it back in the corner
            ' rather than keeping the last position.
            f.Left = 0
            host.Click(f.objNotifyIcon)
            Dim area = Screen.GetWorkingArea(f)
            Assert.True(f.Visible)
            Assert.True(f.TopMost)
            Assert.Equal(area.Width - f.Width, f.Left)
            Assert.Equal(area.Height - f.Height, f.Top)
            ' Showing the window resets the tooltips and clears the path box even though a row is
            ' still selected.
            Assert.Equal("FolderList", f.objToolTip.GetToolTip(f.LstFolder))
            Assert.Equal("FileList", f.objToolTip.GetToolTip(f.LstFile))
            Assert.Equal("", f.TxtFolder.Text)
            host.Click(f.objNotifyIcon)
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub DropOnFolderListAddsNewFoldersAndSavesThem()
        Using host As New FormHost(STARTED)
            Dim alpha = host.NewPath("Alpha"), beta = host.NewPath("beta"), memo = host.NewPath("memo.txt", "x")
            ' Drop order is beta, memo, alpha, but the sorted list puts "Alpha" before "beta"; the
            ' file among several dropped paths is skipped without a message, unlike the single
            ' wrong-kind drop below.
            host.Drop(host.Form.LstFolder, beta, memo, alpha)
            Dim items = host.Form.LstFolder.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray
            Assert.Equal({"Alpha", "Alpha", alpha}, Fields(items(0)))
            Assert.Equal({"beta", "beta", beta}, Fields(items(1)))
            Assert.Equal(2, items.Length)
            ' The saved list holds the same lines, in the same order, as the list box shows.
            Assert.Equal(items, File.ReadAllLines(host.ListFile("alreVanFolder.lst")))
            Assert.Empty(host.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub DropOnFileListAddsNewFilesAndSavesThem()
        Using host As New FormHost(STARTED)
            Dim memo = host.NewPath("memo.txt", "x"), folder = host.NewPath("Alpha")
            ' A folder dropped together with a file on the file list is skipped silently, leaving
            ' only the file.
            host.Drop(host.Form.LstFile, folder, memo)
            Dim item = Assert.Single(host.Form.LstFile.Items).ToString
            Assert.Equal({"memo.txt", "memo.txt", memo}, Fields(item))
            Assert.Equal({item}, File.ReadAllLines(host.ListFile("alreVanFile.lst")))
            Assert.Empty(host.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingAnEntryShowsItsFolderAndNamesIt()
        Using host As New FormHost(STARTED, files:="Memo" & SEP & "memo.txt" & SEP & "/w/docs/memo.txt")
            Dim f = host.Form
            f.LstFile.SelectedIndex = 0
            ' Selecting an entry puts its folder in the path box; the list tooltip shows memo.txt
            ' because the label Memo differs from the name.
            Assert.Equal(Path.GetDirectoryName("/w/docs/memo.txt"), f.TxtFolder.Text)
            Assert.Equal("memo.txt", f.objToolTip.GetToolTip(f.LstFile))
            Assert.Equal("Folder : docs", f.objToolTip.GetToolTip(f.TxtFolder))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOpensEntrySavesBothListsAndHides()
        Using host As New FormHost()
            ' The script leaves a marker file next to itself when run, which proves the
            ' double-click started the entry; chmod is needed so the system can execute it.
            Dim script = host.NewPath("run.sh", "#!/bin/sh" & vbLf & "touch ""$0.ran""" & vbLf)
            Process.Start("chmod", "+x " & script).WaitForExit()
            host.Form.LstFile.Items.Add("run" & SEP & "run.sh" & SEP & script)
            host.Form.LstFile.SelectedIndex = 0
            host.Raise(host.Form.LstFile, "OnDoubleClick")
            Assert.False(host.Form.Visible)
            Assert.Equal("", host.Form.TxtFolder.Text)
            Assert.True(File.Exists(host.ListFile("alreVanFolder.lst")))
            Assert.Single(File.ReadAllLines(host.ListFile("alreVanFile.lst")))
            ' Starting the script does not wait for it, so this polls for the marker for up to
            ' about five seconds (100 tries of 50 ms).
            For i = 1 To 100
                If File.Exists(script & ".ran") Then Exit For
                Threading.Thread.Sleep(50)
            Next
            Assert.True(File.Exists(script & ".ran"))
        End Using
    End Sub

    <Fact>
    Public Sub OpenThatFailsLeavesTheErrorInThePathBox()
        ' With no settings the window is visible from the start, so staying visible shows that a
        ' failed open does not hide it.
        Using host As New FormHost(folders:="Gone" & T & "/nonexistent/gone")
            host.Form.LstFolder.SelectedIndex = 0
            host.Raise(host.Form.LstFolder, "OnDoubleClick")
            Assert.True(host.Form.Visible)
            Assert.True(host.Form.TopMost)
            Assert.NotEqual("", host.Form.TxtFolder.Text)
            ' A failed open writes neither list, unlike the successful double-click above.
            Assert.False(File.Exists(host.ListFile("alreVanFile.lst")))
        End Using
    End Sub

    <Fact>
    Public Sub OpenFolderMenuOpensTheFileFolderAndHides()
        Using host As New FormHost(files:="Memo" & T & "/w/docs/memo.txt")
            host.Form.LstFile.SelectedIndex = 0
            ' PerformClick does not process pending messages, so Pump runs after it before the
            ' window state is checked.
            host.Form.objMenu1OpenFolder.PerformClick()
            host.Pump()
            Assert.False(host.Form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub RenamePanelReplacesTheLabelAndSavesTheList()
        Using host As New FormHost(folders:="Work" & T & "/w/Work" & vbLf & "Zeta" & T & "/w/Zeta")
            Dim f = host.Form
            f.LstFolder.SelectedIndex = 0
            f.objMenu1FolderChangeName.PerformClick()
            Assert.True(f.panName.Visible)
            Assert.Equal({"Work", "Work", "/w/Work"}, {f.txtRead.Text, f.txtFileFolderName.Text, f.txtFullName.Text})
            f.txtChange.Text = ""
            host.Click(f.cmdCopyName)
            Assert.Equal("Work", f.txtChange.Text)
            f.txtChange.Text = "Zzz"
            ' "Zzz" sorts after "Zeta", so the renamed item moves from index 0 to index 1, and its
            ' name and path stay as they were.
            host.Click(f.cmdUpdate)
            Assert.False(f.panName.Visible)
            Assert.Equal({"Zzz", "Work", "/w/Work"}, Fields(f.LstFolder.Items(1)))
            Assert.Equal(f.LstFolder.Items.Cast(Of Object).Select(Function(i) i.ToString),
                         File.ReadAllLines(host.ListFile("alreVanFolder.lst")))

            f.LstFolder.SelectedIndex = 0
            f.objMenu1FolderChangeName.PerformClick()
            Assert.True(f.panName.Visible)
            ' The rename menu item toggles the panel: a second click closes it.
            f.objMenu1FolderChangeName.PerformClick()
            Assert.False(f.panName.Visible)
            f.objMenu1FolderChangeName.PerformClick()
            host.Click(f.cmdClosePanel)
            Assert.False(f.panName.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteSelectedEntryAndClearListAfterYesOnBothListsAndSavesThem()
        ' The folder labels are upper case and the file labels lower case, hence the ToUpper in
        ' the shared check.
        Using host As New FormHost(folders:="A" & T & "/a" & vbLf & "B" & T & "/b",
                                   files:="a" & T & "/a.txt" & vbLf & "b" & T & "/b.txt")
            Dim f = host.Form
            For Each pair In {Tuple.Create(f.LstFolder, f.objMenu1Folder, f.objMenuAllFolder, "alreVanFolder.lst"),
                              Tuple.Create(f.LstFile, f.objMenu1File, f.objMenuAllFile, "alreVanFile.lst")}
                Dim list = pair.Item1
                list.SelectedIndex = 0
                ' Deleting the selected entry asks nothing and saves at once; clearing the whole
                ' list asks first, and only Yes clears it and saves an empty file.
                pair.Item2.PerformClick()
                Assert.Equal("B", Fields(Assert.Single(list.Items))(0).ToUpper)
                Assert.Equal({list.Items(0).ToString}, File.ReadAllLines(host.ListFile(pair.Item4)))
                host.Answer(DialogResult.No)
                pair.Item3.PerformClick()
                host.Pump()
                Assert.Single(list.Items)
                host.Answer(DialogResult.Yes)
                pair.Item3.PerformClick()
                host.Pump()
                Assert.Empty(list.Items)
                Assert.Empty(File.ReadAllLines(host.ListFile(pair.Item4)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NoDriveLetterHereSoNoDriveButtonAndAHiddenOneDoesNothing()
        Using host As New FormHost()
            Dim f = host.Form
            ' No drive letter paths exist where these tests run, so all three drive buttons stay
            ' hidden, and clicking a hidden one leaves the window as it was.
            Assert.False(f.lbl1.Visible Or f.lbl2.Visible Or f.lbl3.Visible)
            host.Click(f.lbl1)
            Assert.True(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AutoStartButtonWritesAndRemovesTheRunKeyValue()
        Using host As New FormHost(STARTED)
            Dim f = host.Form
            Assert.Equal("setStartUp", f.CmdStartUp.Text)
            ' Registering asks nothing, but removing asks first: No keeps the Run value, Yes
            ' deletes it and switches the caption back.
            host.Click(f.CmdStartUp)
            Assert.Equal(Application.ExecutablePath, FormHost.RunValue)
            Assert.Equal("unStartUp", f.CmdStartUp.Text)
            host.Answer(DialogResult.No)
            host.Click(f.CmdStartUp)
            Assert.NotNull(FormHost.RunValue)
            host.Answer(DialogResult.Yes)
            host.Click(f.CmdStartUp)
            Assert.Null(FormHost.RunValue)
            Assert.Equal("setStartUp", f.CmdStartUp.Text)
        End Using
        ' A program already in the Run key gets no auto-start hint, even on a first start with no
        ' settings.
        Using host As New FormHost(autoStart:=True)
            Assert.Equal("unStartUp", host.Form.CmdStartUp.Text)
            Assert.Empty(host.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub HideButtonHidesTheWindowAndKeepsTheTrayIcon()
        Using host As New FormHost()
            host.Click(host.Form.CmdHide)
            Assert.False(host.Form.Visible)
            Assert.False(host.Form.IsDisposed)
            ' Hiding keeps the form alive and the tray icon visible, so a tray click can show it
            ' again.
            Assert.True(host.Form.objNotifyIcon.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub QuitAfterYesClosesAndWritesSettingsAfterNoNothingChanges()
        Using host As New FormHost()
            Dim f = host.Form
            Dim iconGone = False
            AddHandler f.objNotifyIcon.Disposed, Sub() iconGone = True
            ' Deleting the settings file first makes any write by the quit path visible: No must
            ' leave it absent, Yes must recreate it.
            File.Delete(host.SettingsFile)
            host.Answer(DialogResult.No)
            host.Click(f.CmdClose)
            Assert.True(f.Visible)
            Assert.False(File.Exists(host.SettingsFile))
            host.Answer(DialogResult.Yes)
            host.Click(f.CmdClose)
            Assert.True(f.IsDisposed)
            ' Closing disposes the tray icon, so no stale icon is left after the program ends.
            Assert.True(iconGone)
            Assert.Contains("APPSTART:True", File.ReadAllLines(host.SettingsFile))
        End Using
    End Sub

    '--- the rules the tests above rest on ---

    <Fact>
    Public Sub ListRead_LineWithNoTabStopsTheReadWithAMessage()
        ' Reading stops at the first line without a tab, so B after "broken" is never loaded; each
        ' list reports once, folders first.
        Dim lines = "A" & T & "/a" & vbLf & "broken" & vbLf & "B" & T & "/b"
        Using host As New FormHost(STARTED, folders:=lines, files:=lines)
            Assert.Equal("A", Fields(Assert.Single(host.Form.LstFolder.Items))(0))
            Assert.Equal("A", Fields(Assert.Single(host.Form.LstFile.Items))(0))
            Assert.Equal(2, host.Messages.Count)
            Assert.StartsWith("GetSaveFolderList.Read.", host.Messages(0))
            Assert.StartsWith("GetSaveFileList.Read.", host.Messages(1))
        End Using
    End Sub

    <Fact>
    Public Sub Drop_DuplicateInAnyCaseOrWrongKindIsRefusedWithItsReason()
        Using host As New FormHost(STARTED)
            Dim f = host.Form
            Dim folder = host.NewPath("Alpha"), memo = host.NewPath("Memo.txt", "x")
            host.Drop(f.LstFolder, folder)
            host.Drop(f.LstFile, memo)
            ' Duplicates are found regardless of case: ALPHA matches Alpha and memo.TXT matches
            ' Memo.txt; messages follow the drop order.
            host.Drop(f.LstFolder, host.NewPath("ALPHA"))
            host.Drop(f.LstFolder, memo)
            host.Drop(f.LstFile, host.NewPath("memo.TXT", "x"))
            host.Drop(f.LstFile, folder)
            Assert.Equal({"既にフォルダがあります.", "フォルダ以外は追加できません.",
                          "既にファイルがあります.", "ファイル以外は追加できません."}, host.Messages)
            Assert.Single(f.LstFolder.Items)
            Assert.Single(f.LstFile.Items)
        End Using
    End Sub

    <Fact>
    Public Sub Rename_BlankOrUnchangedLabelChangesNothing()
        Dim saved = "Memo" & T & "/w/memo.txt"
        Using host As New FormHost(files:=saved)
            Dim f = host.Form
            Dim before = f.LstFile.Items(0).ToString
            f.LstFile.SelectedIndex = 0
            f.objMenu1FileChangeName.PerformClick()
            ' A label of only spaces, or one equal to the current label, leaves the panel open,
            ' the item unchanged and the saved file untouched, byte for byte, still in its
            ' two-field form.
            For Each label In {"   ", "Memo"}
                f.txtChange.Text = label
                host.Click(f.cmdUpdate)
                Assert.True(f.panName.Visible)
                Assert.Equal(before, Assert.Single(f.LstFile.Items))
                Assert.Equal(saved, File.ReadAllText(host.ListFile("alreVanFile.lst")))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AutoStart_FailedDeleteSaysSoAndKeepsTheButtonOn()
        Using host As New FormHost(STARTED, autoStart:=True)
            ' Removing the Run value behind the form makes the deletion fail, so the form reports
            ' the failure and the button stays unStartUp.
            FormHost.RunValue = Nothing
            host.Answer(DialogResult.Yes)
            host.Click(host.Form.CmdStartUp)
            Assert.Equal("レジストリ登録削除に失敗しました.", host.Messages.Last)
            Assert.Equal("unStartUp", host.Form.CmdStartUp.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Settings_AppStartIsReadInAnyCaseAndOtherLinesAreSkipped()
        ' APPSTART is matched in any case and comment or unknown lines are skipped; a value other
        ' than true, such as yes, counts as a first start and shows the window.
        Using host As New FormHost("# File Make Date:2026/01/01 00:00:00" & vbLf & "APPSTART:tRUE" & vbLf & "OTHER:False")
            Assert.False(host.Form.Visible)
        End Using
        Using host As New FormHost("APPSTART:yes")
            Assert.True(host.Form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SelectionTooltip_NamesTheOriginalWhenRenamedElseTheFolderItIsIn()
        Using host As New FormHost(STARTED, folders:="Renamed" & SEP & "Work" & SEP & "/w/Work" & vbLf &
                                                    "Zeta" & T & "/w/Zeta")
            Dim f = host.Form
            f.LstFolder.SelectedIndex = 0
            ' A renamed entry's tooltip gives its original name; an entry whose label equals its
            ' name gives the folder it is in, here w.
            Assert.Equal("Work", f.objToolTip.GetToolTip(f.LstFolder))
            f.LstFolder.SelectedIndex = 1
            Assert.Equal("w", f.objToolTip.GetToolTip(f.LstFolder))
            Assert.Equal(Path.GetDirectoryName("/w/Zeta"), f.TxtFolder.Text)
        End Using
    End Sub

End Class
