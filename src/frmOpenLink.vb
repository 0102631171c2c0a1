' Keeps two tray-launched shortcut lists, one of folders and one of files, and starts the selected
' item through Process.Start on a double-click. Load does several things in turn: it reads both
' list files and a one-key settings file, sets the auto-start button from the registry check,
' places the form beside the tray and fills up to three drive labels. After that, the tray icon
' click toggles the form and repeats the placement and drive steps. Drops, renames and deletions
' rewrite the affected list file at once, and a successful launch rewrites both. The rename panel
' shares mstrSelectName and lblMode between the menu handlers that open it and cmdUpdate_Click,
' which applies the edit.
Option Explicit On
Imports System.Drawing
Imports System.Management
Imports System.IO

''' <summary>
''' Tray form holding two sorted lists, folders and files. Each item is "label", mSPACE_TAB, "name",
''' mSPACE_TAB, "full path", and the last field is always the path that is opened. Lists and a small
''' settings file are saved next to the path from pGetPath2GalratecAppSettingExeRoute.
''' </summary>
Public Class frmOpenLink

    ''NotfyIcon click event use.
    Private mActiveForm As Boolean = False

    ''mouse down position.
    Private mMousePoint As Point

    ''リスト読み込み中フラグ
    Private mReadRun As Boolean = False

    '''''メッセージ用ラベル 文字列描画カラー
    Private mlblMessageBackColor As Color
    ''' <summary>
    ''' Captured in Load from TxtFolder, so that PutMessage2Open(False) can put the box back to its
    ''' own look after painting it blue and white for the launch message.
    ''' </summary>
    Private mlblMessageForeColor As Color

    ''登録フォルダリストファイルパス&ファイル名
    Private Const mFILE_FOLDERLIST As String = "alreVanFolder.lst"
    ''登録ファイルリストファイルパス&ファイル名
    Private Const mFILE_FILELIST As String = "alreVanFile.lst"
    ''自動起動登録削除用　メッセージ設定
    Private Const mMSG_SETSTARTUP As String = "setStartUp"
    ''' <summary>
    ''' The button caption doubles as the auto-start state. CmdStartUp_Click compares the text
    ''' against mMSG_SETSTARTUP to choose between registering and unregistering, and Shown uses it
    ''' to decide whether to show the hint.
    ''' </summary>
    Private Const mMSG_UNSTARTUP As String = "unStartUp"
    ''Tabスペース
    Private Const mSPACE_TAB As String = vbTab & _
                                "                                            "
    ''フォルダ名前変更モード
    Private Const mMSG_MODE_FILE As String = "File"
    ''' <summary>
    ''' The rename menu handlers set lblMode to one of these two values. cmdUpdate_Click switches on
    ''' its trimmed text to pick which list box to edit and which list file to rewrite.
    ''' </summary>
    Private Const mMSG_MODE_FOLDER As String = "Folder"

    ''フォームの高さ幅
    Private Const mFORM_H As Integer = 194
    ''' <summary>
    ''' Applied in Load before SetOpenLinkWindowPosXY runs. That method subtracts the form's Height
    ''' and Width from the working area, so these sizes decide where the form lands beside the tray.
    ''' </summary>
    Private Const mFORM_W As Integer = 217

    ''名前変更前の文字列
    Private mstrSelectName As String = ""

    '======================================================================================='
    ' ｘ終了ボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ' Only a Yes ends the app. The tray icon is disposed first so it does not linger, and
        ' Close then raises FormClosed, which writes the settings file.
        Const FUNC_NAME As String = "CmdClose_Click"    ' このサブルーチン名
        Dim strMessage As String

        strMessage = "アプリを終了します."
        Dim result As MsgBoxResult = MsgBox(strMessage, _
                        MsgBoxStyle.Question Or _
                        MsgBoxStyle.YesNo, _
                        "確認")

        If result = MsgBoxResult.Yes Then
            '画面を閉じるときはディスポーズを行う
            objNotifyIcon.Dispose()
            'フォームを閉じる
            Me.Close()
        End If

    End Sub
    '======================================================================================='
    ' フォーム閉じる
    '--------------------------------------------------------------------------------------- '
    Private Sub frmOpenLink_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The settings file is the only one rewritten on close. It stores the ChkAppStart state,
        ' which GetSaveFormSetting(eGet) reads back at the next Load.
        Const FUNC_NAME As String = "frmOpenLink_FormClosed"  ' このメソッド名

        ''リスト類の保存
        GetSaveFormSetting(eGetSave.eSave)

        ''タスクトレイアイコンの描画を消去する
        objNotifyIcon.Dispose()

    End Sub
    '======================================================================================='
    ' フォームロード
    '--------------------------------------------------------------------------------------- '
    Private Sub frmOpenLink_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Order matters here: the instance check runs before any file is read, the lists are
        ' loaded before the settings, and the TxtFolder colours are saved before PutMessage2Open
        ' can change them.
        Const FUNC_NAME As String = "frmOpenLink_Load"    ' このサブルーチン名

        ' The form is kept hidden during load; whether it stays hidden is decided in the first
        ' Shown event.
        Me.Visible = False
        Me.Height = mFORM_H
        Me.Width = mFORM_W

        ''２重起動のチェック
        Dim retPrev As eRetCode = pAppPrevInstance()
        ' An ok result from pAppPrevInstance is treated as another running instance, so this one
        ' closes and disposes before touching any list or settings file.
        If retPrev = eRetCode.ok Then
            ''終了処理
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If

        ''名前入力パネルの設定
        panName.Left = LstFolder.Left
        ' The rename panel is laid over the folder list at the same top-left corner and stays
        ' hidden until a rename menu item toggles it.
        panName.Top = LstFolder.Top
        panName.Visible = False

        ''フォームの×ボタン検知不可
        pRemoveTitleBarCloseButtom(Me)

        ''フォルダリスト　読込
        Call GetSaveFolderList(eGetSave.eGet)

        ''ファイルリスト　読込
        Call GetSaveFileList(eGetSave.eGet)

        ''フォーム一般情報　読込
        Call GetSaveFormSetting(eGetSave.eGet)

        '自動起動チェック
        pRetVal = pChkRegKey2AutoStart()
        ' A failed registry check means auto-start is not registered, so the button offers to set
        ' it; any other result offers to remove it.
        If pRetVal = eRetCode.failed Then
            ''レジストリ未登録
            Me.CmdStartUp.Text = mMSG_SETSTARTUP
        Else
            Me.CmdStartUp.Text = mMSG_UNSTARTUP
        End If

        ''フォームの位置XY セット
        SetOpenLinkWindowPosXY()

        ''リストボックス　描画形状設定
        Me.LstFolder.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        ' Owner drawing hands item painting to LstFolder_DrawItem and LstFile_DrawItem, which
        ' shade items that contain a double backslash.
        Me.LstFile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed

        ''バージョン
        Me.Text = Me.Text & " ver : " & pGetAppVersion(False)

        ''メッセージ用ラベル
        mlblMessageBackColor = TxtFolder.BackColor
        mlblMessageForeColor = TxtFolder.ForeColor

        ''ドライブ　セット
        Call SetHDDDrive()
    End Sub
    '======================================================================================='
    ' フォーム表示
    '--------------------------------------------------------------------------------------- '
    Private Sub frmOpenLink_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' mActiveForm limits this to the first Shown event. ChkAppStart comes from the settings
        ' file and is False when there is none. A first run therefore checks it, saves it, and
        ' shows the auto-start hint if auto-start is not registered. Later starts find it True and
        ' hide the form straight away, leaving only the tray icon.
        If mActiveForm = False Then
            mActiveForm = True

            If Me.ChkAppStart.Checked = False Then
                ''自動起動をチェックする
                ChkAppStart.Checked = True
                ''初期表示のためのチェックである為、フォーム項目を保存
                Call GetSaveFormSetting(eGetSave.eSave)
                If Me.CmdStartUp.Text = mMSG_SETSTARTUP Then
                    Dim strMessage As String = _
                          "次回より自動起動する場合は、" & vbCrLf & _
                          "画面右上の[s]ボタンを押してください."
                    ''Messageﾎﾞｯｸｽ 表示
                    MsgBox(strMessage, _
                           MsgBoxStyle.Information, _
                           "確認")
                End If
            Else
                ''フォームを非表示にしておく
                Me.Visible = False
            End If
        End If
    End Sub
    '======================================================================================='
    ' 自動起動ボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub CmdStartUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStartUp.Click
        Const FUNC_NAME As String = "CmdStartUp_Click"    ' このサブルーチン名
        Dim strMessage As String = "レジストリ登録に失敗しました."

        ' The caption decides the action. On success the caption flips to the opposite action; on
        ' failure it stays, so the next click attempts the same action again.
        If Me.CmdStartUp.Text = mMSG_SETSTARTUP Then
            ''起動スタート登録
            '登録
            pRetVal = pREGSet2AutoRun()
            If pRetVal = eRetCode.ok Then
                Me.CmdStartUp.Text = mMSG_UNSTARTUP
            Else
                MsgBox(strMessage, _
                     MsgBoxStyle.Critical, _
                     "確認")
            End If

        Else
            ''起動スタート解除
            '確認
            strMessage = "自動起動を解除します."
            strMessage = strMessage & vbCrLf & _
                         "よろしいですか?"
            '確認
            Dim result As MsgBoxResult = MsgBox(strMessage, _
                                        MsgBoxStyle.Question Or _
                                        MsgBoxStyle.YesNo, _
                                        "確認")
            ' Answering No leaves both the registry and the caption unchanged.
            If result = MsgBoxResult.No Then Exit Sub

            ''起動スタート登録削除
            ''削除
            pRetVal = pREGDel2AutoRun()
            If pRetVal = eRetCode.ok Then
                Me.CmdStartUp.Text = mMSG_SETSTARTUP
            Else
                strMessage = "レジストリ登録削除に失敗しました."
                MsgBox(strMessage, _
                     MsgBoxStyle.Critical, _
                     "確認")
            End If
        End If

    End Sub
    '======================================================================================='
    ' パネルの閉じるボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub cmdClosePanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClosePanel.Click
        ' Closing the panel discards any edit. mstrSelectName keeps the last loaded item text
        ' until the next rename menu click replaces it.
        Me.panName.Visible = False

    End Sub
    '======================================================================================='
    ' パネルの更新ボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub cmdUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        ' Applies the rename panel: the list item whose text equals mstrSelectName is replaced by
        ' a rebuilt item, and the matching list file is rewritten.
        Const FUNC_NAME As String = "cmdUpdate_Click"    ' このサブルーチン名
        Dim strMessage As String = ""
        Dim objTargetListBox As System.Windows.Forms.ListBox
        Dim strWriteName As String
        Dim bolRead As Boolean

        ' An empty or all-space label does nothing and leaves the panel open.
        If txtChange.Text.Trim.Length = 0 Then
            ''ラベルマスを入力してください.

        Else
            ' The item is rebuilt from the edited label plus the name and path fields the menu
            ' handler filled in. It is joined with mSPACE_TAB so it has the same three-field
            ' layout as items read from the list files.
            objTargetListBox = Nothing

            ''書き込む文字列を作る.
            strWriteName = txtChange.Text.Trim & _
                           mSPACE_TAB & _
                           txtFileFolderName.Text.Trim & _
                           mSPACE_TAB & _
                           txtFullName.Text.Trim

            '' Modeにより読み込みファイルの指定
            bolRead = False
            ' lblMode picks the target list. bolRead then chooses which list file is rewritten
            ' afterwards: True means the file list, False the folder list.
            Select Case Me.lblMode.Text.Trim
                Case mMSG_MODE_FILE
                    objTargetListBox = Me.LstFile
                    bolRead = True

                Case mMSG_MODE_FOLDER
                    objTargetListBox = Me.LstFolder
                    bolRead = False

            End Select

            '変更前の文字列長がない(＝１行も選択されていない)
            If mstrSelectName.Length = 0 Then
                ' mstrSelectName stays empty until a rename menu handler has loaded a selected
                ' item into the panel.
                Exit Sub
            End If

            '変更前の文字列と変更後の文字列が同じならば終わり
            If strWriteName = mstrSelectName Then
                ' An unchanged item is neither rewritten nor saved, and the panel stays open.
                Exit Sub
            End If

            Try
                ''リストボックス書き込み
                objTargetListBox.Items.Remove(mstrSelectName)
                objTargetListBox.Items.Add(strWriteName)

                ''閉じる
                Me.panName.Visible = False

                ''ファイルに書き込む.
                If bolRead = True Then
                    GetSaveFileList(eGetSave.eSave)
                Else
                    GetSaveFolderList(eGetSave.eSave)
                End If

            Catch ex As Exception
                ' A failure while removing, adding or saving is reported with the mode name. If it
                ' happens before the hide step, the panel stays visible.
                strMessage = "[ " & lblMode.Text & " ].の名称変更に失敗しました."
                strMessage = strMessage & vbCrLf & ex.Message
                MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try

        End If

    End Sub
    '======================================================================================='
    ' パネルの複写ボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub cmdCopyName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopyName.Click
        ' Puts back the original label that the menu handler stored in txtRead.
        txtChange.Text = txtRead.Text.Trim
    End Sub
    '======================================================================================='
    ' フォルダリストボックス クリック
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFolder_SelectedValueChanged(ByVal sender As Object, _
                                               ByVal e As System.EventArgs) Handles LstFolder.SelectedValueChanged
        ' Routing selection changes through the click handler keeps TxtFolder and the tooltips
        ' current even when the selection moves by keyboard.
        Call LstFolder_Click(sender, e)
    End Sub
    Private Sub LstFolder_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) Handles LstFolder.Click
        '' フォルダリストの単体クリック
        Const FUNC_NAME As String = "LstFolder_Click"    ' このサブルーチン名
        Dim intCnt As Integer
        Dim strWork() As String
        Dim strPath As String
        Dim strName As String

        ' Splitting on the whole mSPACE_TAB constant yields the fields without their padding. The
        ' last element is taken as the path whatever the field count.
        If LstFolder.SelectedIndex > -1 Then
            ''ﾙｰﾄ名をﾌｫｰﾙﾄﾞ名と見なす
            TxtFolder.Text = ""
            '' リスト選択表示
            Application.DoEvents()

            '' タブで区切り分割する
            strWork = Strings.Split(LstFolder.SelectedItem.ToString, _
                                    mSPACE_TAB)

            ' 要素数取得 指定:変数
            intCnt = strWork.Count - 1

            Try
                '' 2列目がパス. 2010.04.27
                strPath = pGetFilePathName2PathName(strWork(intCnt).Trim)

                ''先頭のみが1列目ならば2列目をツールチップにセットする 
                strName = strPath

                ' Label and name are compared case-insensitively. When they match, meaning the
                ' label was never renamed, the tooltip comes from the path. A path ending in a
                ' backslash, such as a drive root, is shown whole; otherwise
                ' pGetFilePathName2FileName of it is shown. A renamed item shows its name field
                ' instead.
                If strWork(0).Trim.ToUpper = strWork(1).Trim.ToUpper Then
                    If Mid(strPath, pLenByte(strPath), 1) = "\" Then
                        '最後が\で終わっている時はドライブ
                    Else
                        strName = pGetFilePathName2FileName(strPath)
                    End If
                Else
                    strName = strWork(1).Trim
                End If

                ''ツールチップ・テキスト保持
                objToolTip.SetToolTip(LstFolder, strName)

                TxtFolder.Text = strPath

            Catch ex As Exception
                ' Errors go into the path box instead of a dialog, so a bad item does not
                ' interrupt the tray form with a message box.
                TxtFolder.Text = ex.Message
                Me.Focus()

            End Try

            ' This runs after both success and failure, so the box's tooltip matches its text,
            ' whether that is the path or the error message.
            objToolTip.SetToolTip(TxtFolder, TxtFolder.Text)
        End If

    End Sub
    '======================================================================================='
    ' フォルダリストボックス　ダブルクリック
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFolder_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstFolder.DoubleClick
        '' フォルダリストのダブルクリック
        Const FUNC_NAME As String = "LstFolder_DoubleClick"    ' このサブルーチン名
        Dim intCnt As Integer
        Dim strWork() As String

        ' Double-click repeats the split of the single click, then launches. PutMessage2Open(True)
        ' paints the busy message before Process.Start, and the message is cleared only after
        ' Process.Start has returned.
        If LstFolder.SelectedIndex > -1 Then
            TxtFolder.Text = ""
            '' リスト選択表示
            Application.DoEvents()

            '' タブで区切り分割する
            strWork = Strings.Split(LstFolder.SelectedItem.ToString, _
                                    mSPACE_TAB)

            ' 要素数取得 指定:変数
            intCnt = strWork.Count - 1

            ''起動アプリケーションを起動する
            Try
                ''ボタン上のメッセージ操作
                PutMessage2Open(True)

                '' 2列目のファイルパス+ファイル名を起動する. 2010.04.27
                System.Diagnostics.Process.Start(strWork(intCnt).Trim)

                '' ボタンテキスト削除(バックカラー無し)
                PutMessage2Open(False)

                ''フォルダリストの位置を保存する
                GetSaveFolderList(eGetSave.eSave)
                ' Both lists are rewritten after a launch, not just the folder list, and the form
                ' then hides back to the tray.
                GetSaveFileList(eGetSave.eSave)

                ''フォームを閉じる
                Me.Visible = False

            Catch ex As Exception
                ' On failure the form stays visible with the error in TxtFolder and is raised
                ' above other windows so the message can be read.
                TxtFolder.Text = ex.Message
                Me.Focus()
                Me.TopMost = True
            End Try

        End If
    End Sub
    '======================================================================================='
    ' フォルダリストボックス　ドロップ
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFolder_DragDrop(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.DragEventArgs) Handles LstFolder.DragDrop
        '' サブルーチン名
        Const FUNC_NAME As String = "LstFolder_DragDrop"
        '' リストテーブル
        Dim objListData As New List(Of String)
        ''ディレクトリ名
        Dim strp() As String = Nothing
        Dim intP As Integer = 0
        ''　ドロップされたフォルダ　ファイル
        Dim strFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim intI As Integer = 0
        Dim intJ As Integer = 0
        Dim objAttr As FileAttributes
        Dim strError As String = "フォルダ以外は追加できません."
        Dim intSetCount As Integer = 0
        Dim strFileName As String = ""
        Dim strSetFileName As String = ""
        Dim bolFind As Boolean = False

        '' リスト選択表示
        Application.DoEvents()

        ''現在のListBoxItem名を得る.
        ''ファイル上に指定されているものは\ｙで配列分割
        '                                ''fileﾊﾟｽ　　　ラベル　fileﾊﾟｽ
        If LstFolder.Items.Count = 0 Then
            '
        Else
            ' Collects the path field of each existing item, upper-cased. The item is split on the
            ' tab, and trimming removes the spaces that follow it; dropped paths are compared
            ' against these values.
            For intI = 0 To LstFolder.Items.Count - 1
                ''fileﾊﾟｽ　　　ラベル　fileﾊﾟｽ

                strp = LstFolder.Items.Item(intI).ToString.Split(vbTab)
                ''ワークの最後が必ずfileﾊﾟｽ.
                intP = strp.Length - 1
                ''書き込み
                objListData.Add(strp(intP).Trim.ToUpper)
            Next
        End If

        ' ファイルがドラッグ & ドロップされていたら
        For intI = 0 To strFiles.Length - 1
            ''ファイルチェック()
            objAttr = File.GetAttributes(strFiles(intI))

            ' Only directories are added; dropped files are skipped without a message of their
            ' own.
            If (objAttr And FileAttributes.Directory) = FileAttributes.Directory Then
                ''リストテーブルに追加する.
                bolFind = False

                If objListData.Count = 0 Then
                    bolFind = False
                Else
                    For intJ = 0 To objListData.Count - 1
                        ' The comparison is on the whole upper-cased path. So C:\Tools and
                        ' c:\tools count as the same folder, while C:\Tools\ with a trailing
                        ' backslash is a different entry.
                        If objListData.Item(intJ) = strFiles(intI).ToUpper Then
                            bolFind = True
                            Exit For
                        End If
                    Next

                End If

                ' A duplicate replaces the error text. When nothing is added, the message says the
                ' folder already exists if any duplicate was met, and otherwise that only folders
                ' can be added.
                If bolFind = True Then
                    strError = "既にフォルダがあります."
                Else
                    ''書き込みアイテム名
                    strFileName = pGetFilePathName2FileName(strFiles(intI))

                    ' A new item uses the result of pGetFilePathName2FileName as both label and
                    ' name, with the dropped full path as the third field.
                    strSetFileName = strFileName & _
                                    mSPACE_TAB & _
                                    strFileName & _
                                    mSPACE_TAB & _
                                    strFiles(intI)
                    ''フォルダリスト書き込み
                    pAddListBoxItem(strSetFileName, LstFolder, True, False, True, False, False, False, True)

                    ''ファイル書き込み数
                    intSetCount = intSetCount + 1
                End If
            End If

        Next


        ''書き込み０件の時はエラー発生
        If intSetCount = 0 Then
            ' With one or more items added, no message is shown and the folder list file is
            ' rewritten once for the whole drop.
            MsgBox(strError, MsgBoxStyle.Critical, "確認")
        Else
            ''フォルダを保存する.
            GetSaveFolderList(eGetSave.eSave)
        End If

        ''メッセージ
        Application.DoEvents()
        TxtFolder.Text = ""
    End Sub
    Private Sub LstFolder_DragEnter(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DragEventArgs) Handles LstFolder.DragEnter

        ' Any file drop is accepted as Copy, so both files and folders can be dropped here; the
        ' DragDrop handler sorts them out.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            e.Effect = DragDropEffects.Copy

        End If

    End Sub
    '======================================================================================='
    ' ファイルリストボックス クリック
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFile_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstFile.SelectedValueChanged
        Call LstFile_Click(sender, e)
    End Sub
    Private Sub LstFile_Click(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles LstFile.Click
        '' ファイルリストの単体クリック
        Const FUNC_NAME As String = "LstFile_Click"    ' このサブルーチン名
        Dim intCnt As Integer
        Dim strWork() As String
        Dim strPath As String
        Dim strName As String

        ' Uses the same split as the folder click. The LstFile tooltip shows the name field, and
        ' the path box tooltip shows Folder : followed by pGetFilePathName2LastPathName of the
        ' path.
        If LstFile.SelectedIndex > -1 Then
            ''ﾙｰﾄ名をﾌｫｰﾙﾄﾞ名と見なす
            TxtFolder.Text = ""
            '' リスト選択表示
            Application.DoEvents()

            '' タブで区切り分割する
            strWork = Strings.Split(LstFile.SelectedItem.ToString, mSPACE_TAB)

            ' 要素数取得 指定:変数
            intCnt = strWork.Count - 1

            Try
                '' 2列目がパス. 2010.04.27
                strPath = pGetFilePathName2PathName(strWork(intCnt).Trim)

                ''表示名「Folder : 」を追加する
                strName = pGetFilePathName2LastPathName(strWork(intCnt).Trim)

                ''2列目をツールチップにセットする 
                objToolTip.SetToolTip(LstFile, strWork(1).Trim)

                TxtFolder.Text = strPath

                objToolTip.SetToolTip(TxtFolder, "Folder : " & strName)

            Catch ex As Exception
                TxtFolder.Text = ex.Message
                Me.Focus()

            End Try

        End If
    End Sub
    '======================================================================================='
    ' ファイルリストボックス　ダブルクリック
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstFile.DoubleClick
        '' ファイルリストのダブルクリック
        Const FUNC_NAME As String = "LstFile_DoubleClick"    ' このサブルーチン名
        Dim intCnt As Integer
        Dim strWork() As String

        If LstFile.SelectedIndex > -1 Then
            TxtFolder.Text = ""
            '' リスト選択表示
            Application.DoEvents()

            '' タブで区切り分割する
            strWork = Strings.Split(LstFile.SelectedItem.ToString, _
                                    mSPACE_TAB)

            ' 要素数取得 指定:変数
            intCnt = strWork.Count - 1

            ''起動アプリケーションを起動する
            Try
                ''ボタン上のメッセージ操作
                PutMessage2Open(True)

                '' 2列目のファイルパス+ファイル名を起動する. 2010.04.27
                System.Diagnostics.Process.Start(strWork(intCnt).Trim)

                '' ボタンテキスト削除(バックカラー無し)
                PutMessage2Open(False)

                ''フォルダ・ファイルリストの位置を保存する
                GetSaveFolderList(eGetSave.eSave)
                ' As with folders, both list files are rewritten and the form hides after a
                ' successful launch.
                GetSaveFileList(eGetSave.eSave)

                ''フォームを閉じる
                Me.Visible = False

            Catch ex As Exception
                ' On failure the error goes to TxtFolder; unlike the folder list, TopMost is not
                ' set here.
                TxtFolder.Text = ex.Message
                Me.Focus()

            End Try

        End If
    End Sub
    '======================================================================================='
    ' ファイルリストボックス　ドロップ
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFile_DragDrop(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.DragEventArgs) Handles LstFile.DragDrop
        '' サブルーチン名
        Const FUNC_NAME As String = "LstFile_DragDrop"
        '' リストテーブル
        Dim objListData As New List(Of String)
        ''ディレクトリ名
        Dim strp() As String = Nothing
        Dim intP As Integer = 0
        ''　ドロップされたフォルダ　ファイル
        Dim strFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim intI As Integer = 0
        Dim intJ As Integer = 0
        Dim objAttr As FileAttributes
        Dim strError As String = "ファイル以外は追加できません."
        Dim intSetCount As Integer = 0
        Dim strFileName As String = ""
        Dim strSetFileName As String = ""
        Dim bolFind As Boolean = False

        '' リスト選択表示
        Application.DoEvents()

        ''現在のListBoxItem名を得る.
        ''ファイル上に指定されているものは\ｙで配列分割
        '                                ''fileﾊﾟｽ　　　ラベル　fileﾊﾟｽ
        If LstFile.Items.Count = 0 Then
            '

        Else
            ' Builds the upper-cased path list of current items for the duplicate check, the same
            ' way as the folder drop does.
            For intI = 0 To LstFile.Items.Count - 1
                ''fileﾊﾟｽ　　　ラベル　fileﾊﾟｽ

                strp = LstFile.Items.Item(intI).ToString.Split(vbTab)
                ''ワークの最後が必ずfileﾊﾟｽ.
                intP = strp.Length - 1
                ''書き込み
                objListData.Add(strp(intP).Trim.ToUpper)

            Next
        End If

        ' ファイルがドラッグ & ドロップされていたら
        For intI = 0 To strFiles.Length - 1
            ''ファイルチェック()
            objAttr = File.GetAttributes(strFiles(intI))

            ' This mirrors the folder drop in reverse: directories fall into the empty branch and
            ' are ignored, and only files go through the duplicate check and get added.
            If (objAttr And FileAttributes.Directory) = FileAttributes.Directory Then
                ''フォルダ取得

            Else
                ''ファイル取得
                bolFind = False
                If objListData.Count = 0 Then
                    bolFind = False
                Else
                    For intJ = 0 To objListData.Count - 1
                        If objListData.Item(intJ) = strFiles(intI).ToUpper Then
                            bolFind = True
                            Exit For
                        End If
                    Next
                End If

                If bolFind = True Then
                    strError = "既にファイルがあります."

                Else
                    ''書き込みアイテム名
                    strFileName = pGetFilePathName2FileName(strFiles(intI))

                    strSetFileName = strFileName & _
                                    mSPACE_TAB & _
                                    strFileName & _
                                    mSPACE_TAB & _
                                    strFiles(intI)
                    ''ファイルリスト書き込み
                    pAddListBoxItem(strSetFileName, LstFile, True, False, True, False, False, False, True)

                    ''ファイル書き込み数
                    intSetCount = intSetCount + 1
                End If

            End If

        Next


        ''書き込み０件の時はエラー発生
        If intSetCount = 0 Then
            ' The file list file is rewritten only when at least one file was added.
            MsgBox(strError, MsgBoxStyle.Critical, "確認")
        Else
            ''ファイルを保存する.
            GetSaveFileList(eGetSave.eSave)
        End If

        ''メッセージ
        Application.DoEvents()

        TxtFolder.Text = ""

    End Sub
    '======================================================================================='
    ' フォルダリストボックス　リスト描画
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFolder_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles LstFolder.DrawItem
        Dim strLBName As String

        ' Index -1 is raised when the list box is empty, so there is no item to draw.
        If e.Index = -1 Then
            Exit Sub
        End If

        Try
            Dim objForeBrush As New SolidBrush(LstFolder.ForeColor)
            Dim objBrush As System.Drawing.Brush = objForeBrush

            strLBName = CStr(LstFolder.Items(e.Index))

            'まず背景を描画
            e.DrawBackground()

            ' VB strings have no escape sequences, so this looks for two literal backslashes, as
            ' in a network path like \\server\share. Such items get a light gray band with black
            ' text when not selected. Selected items and all other items keep the DrawBackground
            ' colours and the list's ForeColor.
            If strLBName.IndexOf("\\") = -1 Or (e.State And DrawItemState.Selected) <> 0 Then

            Else
                objBrush = Brushes.Black
                e.Graphics.FillRectangle(Brushes.LightGray, _
                                     New RectangleF(e.Bounds.X, _
                                                    e.Bounds.Y, _
                                                    e.Bounds.Width, _
                                                    e.Bounds.Height))
            End If


            'listBoxの中に、入力された文字列を描画
            e.Graphics.DrawString(CStr(LstFolder.Items(e.Index)), _
                                  e.Font, _
                                  objBrush, _
                                  New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

            'フォーカスを描画
            e.DrawFocusRectangle()
            ' Only the locally created brush is disposed; Brushes.Black is a shared system brush
            ' that must not be disposed.
            objForeBrush.Dispose()


        Catch ex As Exception

        End Try
    End Sub
    '======================================================================================='
    ' ファイルリストボックス ドロップエレメント
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFile_DragEnter(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.DragEventArgs) Handles LstFile.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            e.Effect = DragDropEffects.Copy

        End If

    End Sub
    '======================================================================================='
    ' ファイルリストボックス　リスト描画
    '--------------------------------------------------------------------------------------- '
    Private Sub LstFile_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles LstFile.DrawItem
        Dim strLBName As String

        If e.Index = -1 Then
            Exit Sub
        End If

        Try
            Dim objForeBrush As New SolidBrush(LstFile.ForeColor)
            Dim objBrush As System.Drawing.Brush = objForeBrush

            strLBName = CStr(LstFile.Items(e.Index))

            'まず背景を描画
            e.DrawBackground()

            ' Applies the same shading rule as the folder list: unselected items containing two
            ' backslashes get gray with black text.
            If strLBName.IndexOf("\\") = -1 Or (e.State And DrawItemState.Selected) <> 0 Then

            Else
                objBrush = Brushes.Black
                e.Graphics.FillRectangle(Brushes.LightGray, _
                                     New RectangleF(e.Bounds.X, _
                                                    e.Bounds.Y, _
                                                    e.Bounds.Width, _
                                                    e.Bounds.Height))
            End If


            'listBoxの中に、入力された文字列を描画
            e.Graphics.DrawString(CStr(LstFile.Items(e.Index)), _
                                  e.Font, _
                                  objBrush, _
                                  New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

            'フォーカスを描画
            e.DrawFocusRectangle()
            objForeBrush.Dispose()


        Catch ex As Exception

        End Try
    End Sub
    '======================================================================================='
    ' ポップアップメニュー Folder選択行削除
    '--------------------------------------------------------------------------------------- '
    Private Sub objMenu1Folder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles objMenu1Folder.Click
        ' The count guard avoids reading SelectedItem on an empty list. Removal is by the item's
        ' text, so the first item with identical text is the one removed.
        If LstFolder.Items.Count <= 0 Then Exit Sub
        ' As with a drop or a rename, the list file is rewritten at once. FormClosed saves only
        ' the form settings.
        If LstFolder.SelectedIndex > -1 Then
            '行削除
            LstFolder.Items.Remove(LstFolder.SelectedItem.ToString)
            GetSaveFolderList(eGetSave.eSave)
        End If
    End Sub
    '======================================================================================='
    ' ポップアップメニュー Folder全行削除
    '--------------------------------------------------------------------------------------- '
    Private Sub objMenuAllFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles objMenuAllFolder.Click
        Dim strMessage As String = "フォルダリストをクリアします."
        ' MsgBox returns a MsgBoxResult, which is compared with the vbYes constant of the same
        ' value. Only Yes clears the list and rewrites its file with no lines.
        Dim iRetMsg As Integer = vbNo
        '確認
        iRetMsg = MsgBox(strMessage, _
                        MsgBoxStyle.Question Or _
                        MsgBoxStyle.YesNo, _
                        "確認")
        ' As with single deletion, the cleared list is written at once.
        If iRetMsg = vbYes Then
            '全行削除
            Me.LstFolder.Items.Clear()
            GetSaveFolderList(eGetSave.eSave)
        End If
    End Sub
    '======================================================================================='
    ' ポップアップメニュー File選択行削除
    '--------------------------------------------------------------------------------------- '
    Private Sub objMenu1File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles objMenu1File.Click
        ' Works like the folder version: removes the selected file item by its text and rewrites
        ' the file list at once.
        If LstFile.Items.Count <= 0 Then Exit Sub
        If LstFile.SelectedIndex > -1 Then
            '行削除
            LstFile.Items.Remove(LstFile.SelectedItem.ToString)
            GetSaveFileList(eGetSave.eSave)
        End If
    End Sub
    '======================================================================================='
    ' ポップアップメニュー File全行削除
    '--------------------------------------------------------------------------------------- '
    Private Sub objMenuAllFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles objMenuAllFile.Click
        Dim strMessage As String = "ファイルリストをクリアします."
        Dim iRetMsg As Integer = vbNo
        '確認
        iRetMsg = MsgBox(strMessage, _
                        MsgBoxStyle.Question Or _
                        MsgBoxStyle.YesNo, _
                        "確認")
        ' Clearing writes an empty file list, so the cleared state survives a restart.
        If iRetMsg = vbYes Then
            '全行削除
            Me.LstFile.Items.Clear()
            GetSaveFileList(eGetSave.eSave)
        End If
    End Sub
    '======================================================================================='
    ' ポップアップメニュー Fileフォルダを開く
    '--------------------------------------------------------------------------------------- '
    Private Sub objMenu1OpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles objMenu1OpenFolder.Click
        ''クリックファイルフォルダを開く
        Const FUNC_NAME As String = "objMenu1OpenFolder_Click"    ' このサブルーチン名
        Dim intCnt As Integer
        Dim strWork() As String
        Dim strPath As String

        ' Opens the folder that holds the selected file rather than the file itself, then hides
        ' the form. Any failure is swallowed and the form stays visible.
        If LstFile.Items.Count <= 0 Then Exit Sub

        If LstFile.SelectedIndex = -1 Then Exit Sub

        '' タブで区切り分割する
        strWork = Strings.Split(LstFile.SelectedItem.ToString, _
                                mSPACE_TAB)

        ' 要素数取得 指定:変数
        intCnt = strWork.Count - 1

        ''エクスプローラーを起動する
        Try
            '' 2列目をリストパスを表示する. 2010.04.27
            strPath = pGetFilePathName2PathName(strWork(intCnt).Trim)

            Call pOpenExplorer(strPath)

            ''起動したらフォームを消す
            Me.Visible = False

        Catch ex As Exception

        End Try

    End Sub
    '======================================================================================='
    ' タスクトレイアイコンクリック
    '--------------------------------------------------------------------------------------- '
    Private Sub objNotifyIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles objNotifyIcon.Click
        '＜押すたびに開いたり閉じたり処理＞
        If Me.Visible = True Then
            ''フォーム退避
            Me.Visible = False
            '' クリック処理 2013.02.27
        Else

            ''フォームの位置XY セット
            SetOpenLinkWindowPosXY()
            ''ツールチップ テキスト
            objToolTip.SetToolTip(LstFolder, "FolderList")
            ' Tooltips are reset to the list names each time the form appears, because the click
            ' handlers leave the last selected item's text in them.
            objToolTip.SetToolTip(LstFile, "FileList")
            ''ドライブ　セット
            Call SetHDDDrive()
            ''フォームに表示
            TxtFolder.Text = ""
            ' Position and drive labels are refreshed on every show, so display or drive changes
            ' since the last show are picked up. TopMost and Focus then bring the form in front of
            ' other windows.
            Me.Visible = True
            Me.TopMost = True
            Me.Focus()

        End If

    End Sub
    '======================================================================================='
    ' フォーム隠すボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub CmdHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdHide.Click
        ' Only hides the form; the app keeps running behind the tray icon.
        Me.Visible = False
    End Sub

    '======================================================================================='
    ' C: HDDドライブボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub lbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl1.Click
        If Me.lbl1.Visible = False Then Exit Sub
        ' The label text is used as the drive letter. SetHDDDrive stores lbl2 and lbl3 in lower
        ' case, so a label reading d sends d:\ to pOpenExplorer.
        Call pOpenExplorer(Me.lbl1.Text & ":\")
        Me.Visible = False
    End Sub
    '======================================================================================='
    ' D: HDDドライブボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub lbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl2.Click
        If Me.lbl2.Visible = False Then Exit Sub
        Call pOpenExplorer(Me.lbl2.Text & ":\")
        Me.Visible = False
    End Sub
    '======================================================================================='
    ' E: HDDドライブボタン
    '--------------------------------------------------------------------------------------- '
    Private Sub lbl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl3.Click
        If Me.lbl3.Visible = False Then Exit Sub
        Call pOpenExplorer(Me.lbl3.Text & ":\")
        Me.Visible = False
    End Sub
    '======================================================================================='
    ' File読み込み窓の名前変更
    '--------------------------------------------------------------------------------------- '
    Private Sub objMenu1FileChangeName_Click(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) Handles objMenu1FileChangeName.Click
        Const FUNC_NAME As String = "objMenu1FileChangeName_Click"    ' このサブルーチン名

        ' Each click toggles the panel. The fields are filled only when the panel turns visible,
        ' so a second click closes it with no changes.
        If LstFile.Items.Count > 0 AndAlso LstFile.SelectedIndex <> -1 Then

            '' パネルの表示
            panName.Visible = Not panName.Visible
            If panName.Visible = True Then
                panName.BringToFront()
                ''Modeセット
                lblMode.Text = mMSG_MODE_FILE
                lblMode.BackColor = Color.LightBlue
                txtChange.Focus()

                Try
                    '↓↓↓ tab分割 ↓↓↓↓
                    mstrSelectName = LstFile.Text
                    Dim strWork() As String = mstrSelectName.Split(New Char() {vbTab})
                    Dim intWKMAX As Integer = strWork.Count - 1

                    txtRead.Text = strWork(0).Trim
                    txtChange.Text = strWork(0).Trim
                    ''中間
                    txtFileFolderName.Text = strWork(1).Trim
                    ''末尾
                    txtFullName.Text = strWork(intWKMAX).Trim
                    ''↑↑↑ tab分割 ↑↑↑↑

                Catch ex As Exception
                End Try

                ' Puts the caret after the label so typing extends it.
                txtChange.SelectionStart = txtChange.Text.Trim.Length

            End If

        End If

        ' DoEvents lets the panel and focus changes paint before the handler returns.
        Application.DoEvents()

    End Sub
    '======================================================================================='
    ' Folder読み込み窓の名前変更
    '--------------------------------------------------------------------------------------- '
    Private Sub objMenu1FolderChangeName_Click(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles objMenu1FolderChangeName.Click
        Const FUNC_NAME As String = "objMenu1FolderChangeName_Click"    ' このサブルーチン名

        ' Works like the file rename, but for LstFolder, and sets the Folder mode so
        ' cmdUpdate_Click edits and saves the folder list.
        If LstFolder.Items.Count > 0 AndAlso LstFolder.SelectedIndex <> -1 Then

            Me.panName.Visible = Not Me.panName.Visible
            If panName.Visible = True Then
                panName.BringToFront()
                ''Modeセット
                lblMode.Text = mMSG_MODE_FOLDER
                ' The yellow mode label, against the blue one used for files, shows which list the
                ' panel is editing.
                lblMode.BackColor = Color.LightYellow

                '' フォーカス
                Me.txtChange.Focus()

                Try
                    '↓↓↓ tab分割 ↓↓↓↓
                    mstrSelectName = LstFolder.Text
                    Dim strWork() As String = mstrSelectName.Split(New Char() {vbTab})
                    ''最大数
                    Dim intWKMAX As Integer = strWork.Count - 1
                    ''先頭
                    txtRead.Text = strWork(0).Trim
                    txtChange.Text = strWork(0).Trim
                    ''中間
                    txtFileFolderName.Text = strWork(1).Trim
                    ''末尾
                    txtFullName.Text = strWork(intWKMAX).Trim
                    ''↑↑↑ tab分割 ↑↑↑↑

                Catch ex As Exception
                End Try

                Me.txtChange.SelectionStart = Me.txtChange.Text.Trim.Length
            End If

        End If

        Application.DoEvents()
    End Sub
    '======================================================================================='
    ' フォームロード時にフォーム位置を設定
    '--------------------------------------------------------------------------------------- '
    Private Sub SetOpenLinkWindowPosXY()
        ' Puts the form in a corner of the working area. The working-area Height and Width are the
        ' base values, and the values from pGetScreenAreaXy decide which of them are replaced.
        Const FUNC_NAME As String = "SetOpenLinkWindowPosXY"

        Dim intFormPositionTopY As Integer = 0
        Dim intFormPositionLeftX As Integer = 0
        '' スクリーン範囲　表示可能座標
        Dim lngScreenX As Long = 0               ' 表示可能範囲X
        Dim lngScreenY As Long = 0               ' 表示可能範囲Y
        '' スクリーン範囲　表示不可座標
        Dim lngLimitScreenX As Long = 0          ' 表示不可範囲X
        Dim lngLimitScreenY As Long = 0          ' 表示不可範囲Y
        Dim intCursorPosX As Integer   ''マウスカーソルX座標
        Dim intCursorPosY As Integer   ''マウスカーソルY座標
        '' 取得スクリーン情報
        Dim objInfo As pinfWH


        ''起動ﾌｫｰﾑの位置PX,PY
        With Me
            ''Y
            intFormPositionTopY = System.Windows.Forms.Screen.GetWorkingArea(Me).Height
            ''X
            intFormPositionLeftX = System.Windows.Forms.Screen.GetWorkingArea(Me).Width
            ''位置調節する為の幅高さ位置退避
            objInfo = pGetPrimaryScreenWH()

            ''今のカーソル位置 X,Y取得
            intCursorPosX = System.Windows.Forms.Cursor.Position.X
            intCursorPosY = System.Windows.Forms.Cursor.Position.Y

            '' スクリーン範囲取得
            Call pGetScreenAreaXy(lngScreenX, lngScreenY, lngLimitScreenX, lngLimitScreenY)

            '-------------------------------------------------------------------'
            ' タスクトレイアイコンのどの位置にフォームを表示するか、座標を取得
            '-------------------------------------------------------------------'
            ''画面の構成によって設定する
            If lngScreenX = 0 And lngScreenY = 0 Then
                ''下　-- default -- Y軸のみの設定
                intFormPositionTopY = intFormPositionTopY - Me.Height
                ''右　-- default -- Y軸のみの設定
                intFormPositionLeftX = intFormPositionLeftX - Me.Width

            ElseIf lngScreenX <> 0 And lngScreenY = 0 Then
                ''横に連結している時は

                ''下　-- default --  Y軸のみの設定
                intFormPositionTopY = intFormPositionTopY - Me.Height
                ''右  LEFT調整
                intFormPositionLeftX = lngScreenX

            Else
                ''縦に連結している時は
                ''下 TOP調節
                intFormPositionTopY = lngScreenY
                ''右 -- default -- Y軸のみの設定
                intFormPositionLeftX = intFormPositionLeftX - Me.Width

            End If

        End With

        ' Worked case with both screen values zero, a 1920 by 1040 working area and the 217 by 194
        ' form: Top = 1040 - 194 = 846 and Left = 1920 - 217 = 1703, the bottom-right corner. A
        ' non-zero X with zero Y keeps that Top but takes Left from lngScreenX. Any other case
        ' takes Top from lngScreenY and keeps the right-edge Left.
        With Me
            ''表示
            .Top = intFormPositionTopY
            .Left = intFormPositionLeftX

        End With

    End Sub
    '======================================================================================='
    ' Load ・・・ Save処理
    '--------------------------------------------------------------------------------------- '
    Private Sub GetSaveFormSetting(ByVal bolGet As eGetSave)
        ''保存処理
        Const FUNC_NAME As String = "GetSaveFormSetting"
        ' コントロール名
        Const C_StartUp As String = "APPSTART:"

        ' Reads or writes the settings file, which holds a single APPSTART: key for ChkAppStart
        ' after a short header.
        Dim strPathName As String = ""
        ''ファイルオブジェクト
        Dim objFile As Integer
        ''ディレクトリありファイル名
        Dim strPathFile As String
        ''読み込み
        Dim strReadLine As String
        ''個数
        Dim intKOKONO As Integer = 0
        Dim dblVal As Double = 0
        Dim strKEY As String
        Dim strCTRL As String = ""
        Dim strVal As String = ""
        Dim bolVal As Boolean = False

        '' ディレクトリパス
        strPathName = pGetPath2GalratecAppSettingExeRoute()

        ''Fileオブジェクト取得
        objFile = FreeFile()

        ' The file name is built from pGetApp2RouteExecuteName, an underscore, Me.Name and .ini,
        ' inside the same folder the list files use.
        strPathFile = pAdd_PathFile(strPathName, pGetApp2RouteExecuteName() & "_" & Me.Name & ".ini")

        ''ファイルの存在チェック
        If bolGet = eGetSave.eGet Then
            '''''''''''''''''''''''''''''
            ''読み込み処理
            '''''''''''''''''''''''''''''
            ''自動スタートチェックボックス　オフ
            ChkAppStart.Checked = False

            ' ChkAppStart is cleared before this check, so a missing file leaves it False, which
            ' Shown treats as a first run.
            If File.Exists(strPathFile) = False Then Exit Sub

            '' ファイル読み込み
            Dim objREAD As New StreamReader(strPathFile)
            Try
                Do
                    ' ReadLine returns Nothing at the end of the file. VB compares Nothing as
                    ' equal to an empty string, so that last pass skips the body and the Until
                    ' test ends the loop.
                    strReadLine = objREAD.ReadLine()
                    'ブランク行？
                    If strReadLine <> "" Then
                        '' :があるか？
                        intKOKONO = InStr(strReadLine, ":")
                        If intKOKONO > 0 Then
                            ' The key keeps its colon because Mid takes intKOKONO characters, up
                            ' to and including the colon. APPSTART:True gives key APPSTART: and
                            ' value True, matching C_StartUp. Header lines either have no colon or
                            ' yield a key such as # File Make Date:, which falls to Case Else.
                            strKEY = Strings.Mid(strReadLine, 1, intKOKONO)          ''キー
                            strVal = Strings.Mid(strReadLine, intKOKONO + 1)         ''値

                            ' Any value other than TRUE in some letter case, including an empty
                            ' value, reads as False.
                            If Strings.UCase(strVal) = "TRUE" Then
                                bolVal = True
                            Else
                                bolVal = False
                            End If

                            ''キー区分ごとの分岐
                            Select Case strKEY

                                Case C_StartUp
                                    ''自動スタートー
                                    ''チェックボックス
                                    ChkAppStart.Checked = bolVal

                                Case Else
                                    ' pass
                            End Select
                        End If
                    End If

                Loop Until strReadLine Is Nothing

                objREAD.Close()
                'エラー確認(VB2008以外)
            Catch ex As Exception

            End Try

        Else
            '''''''''''''''''''''''''''''
            ''書き込み処理
            '''''''''''''''''''''''''''''
            ''削除
            If File.Exists(strPathFile) = True Then
                Try
                    File.Delete(strPathFile)
                Catch ex As Exception

                End Try
                ' The old file is deleted first. If it still exists afterwards, the save is
                ' abandoned and the file keeps its previous content.
                If File.Exists(strPathFile) = True Then Exit Sub
            End If

            Dim objWRITE As New StreamWriter(strPathFile)

            Try
                ' Three header lines come before the single key; the reader passes over them
                ' because they never match C_StartUp.
                objWRITE.WriteLine("------------------------------------------------------")
                objWRITE.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                objWRITE.WriteLine("------------------------------------------------------")

                ''自動スタート
                objWRITE.Write(C_StartUp & ChkAppStart.Checked.ToString & vbCrLf)

                ''閉
                objWRITE.Close()


            Catch ex As Exception

            End Try

        End If

    End Sub
    '======================================================================================='
    ' Load ・・・ Save処理
    '--------------------------------------------------------------------------------------- '
    Private Sub GetSaveFolderList(ByVal bolGet As eGetSave)
        ''保存処理
        Const FUNC_NAME As String = "GetSaveFolderList"

        ' Loads the folder list file into LstFolder, replacing its items, or writes each item's
        ' text on its own line. mReadRun is set for the duration of either path.
        Dim strPathName As String = ""
        ''ディレクトリありファイル名
        Dim strPathFile As String
        ''名前
        Dim strFileName As String = ""
        ''読み込み
        Dim strReadLine As String
        ''配列数
        Dim strWork() As String = Nothing
        ''個数
        Dim intKOKONO As Integer = 0
        Dim strMessage As String = ""

        ''読み込み中に設定
        mReadRun = True

        '' ディレクトリパス
        strPathName = pGetPath2GalratecAppSettingExeRoute()

        strPathFile = pAdd_PathFile(strPathName, mFILE_FOLDERLIST)

        If bolGet = eGetSave.eGet Then
            '''''''''''''''''''''''''''''
            ''読み込み処理
            '''''''''''''''''''''''''''''
            ''リストボックスクリア処理
            Me.LstFolder.Items.Clear()

            If File.Exists(strPathFile) = True Then
                '' ファイル読み込み
                Dim objREAD As New StreamReader(strPathFile)

                Try
                    Do
                        strReadLine = objREAD.ReadLine()
                        ''"\n"でないならばリストに登録する
                        If strReadLine <> "" Then
                            '' タブで区切り分割する
                            strWork = strReadLine.Split(vbTab)

                            ' A line that does not split into exactly three tab fields is rebuilt,
                            ' with field 0 as both label and name and field 1 as the path. For
                            ' example, Tools<tab>C:\Tools becomes Tools, Tools and C:\Tools joined
                            ' by mSPACE_TAB. Items saved by this form split into three as long as
                            ' no field contains a tab.
                            If strWork.Length <> 3 Then
                                strReadLine = strWork(0) & mSPACE_TAB & _
                                              strWork(0) & mSPACE_TAB & _
                                              strWork(1)
                            End If

                            '' フォルダリストボックスへの書き込み
                            pAddListBoxItem(strReadLine, Me.LstFolder, True, False, False, False, False, False, True)

                        End If

                    Loop Until strReadLine Is Nothing

                    objREAD.Close()
                    'エラー確認(VB2008以外)
                Catch ex As Exception
                    ' A read error shows a dialog; items added before the error stay in the list.
                    strMessage = "GetSaveFolderList.Read.でエラーがありました."
                    strMessage = strMessage & vbCrLf & " " & ex.Message
                    strMessage = strMessage & vbCrLf & "のエラーがありました."
                    MsgBox(strMessage, MsgBoxStyle.Critical, "確認")
                End Try
            End If

        Else
            '''''''''''''''''''''''''''''
            ''書き込み処理
            '''''''''''''''''''''''''''''
            ''削除
            If File.Exists(strPathFile) = True Then
                Try
                    File.Delete(strPathFile)
                Catch ex As Exception

                End Try
                If File.Exists(strPathFile) = True Then Exit Sub
            End If

            Dim objWRITE As New StreamWriter(strPathFile)

            Try
                ' Each item's full text, padding included, becomes one line, which is the
                ' three-field form the reader expects.
                For intKOKONO = 0 To Me.LstFolder.Items.Count - 1
                    ''Writeln
                    objWRITE.WriteLine(Me.LstFolder.Items(intKOKONO).ToString)
                Next
                objWRITE.Close()

            Catch ex As Exception
                strMessage = "GetSaveFolderList.Save.でエラーがありました."
                strMessage = strMessage & vbCrLf & " " & ex.Message
                strMessage = strMessage & vbCrLf & "のエラーがありました."

                MsgBox(strMessage, _
                       MsgBoxStyle.Critical, _
                       "確認")

            End Try
        End If

        ''読み込み中の関数は抜けた
        mReadRun = False

    End Sub
    '======================================================================================='
    ' Load ・・・ Save処理
    '--------------------------------------------------------------------------------------- '
    Private Sub GetSaveFileList(ByVal bolGet As eGetSave)
        ''保存処理
        Const FUNC_NAME As String = "GetSaveFileList"

        Dim strPathName As String = ""
        ''ディレクトリありファイル名
        Dim strPathFile As String
        ''名前
        Dim strFileName As String = ""
        ''読み込み
        Dim strReadLine As String
        ''配列数
        Dim strWork() As String = Nothing
        ''個数
        Dim intKOKONO As Integer = 0
        Dim strMessage As String = ""

        ''読み込み中に設定
        mReadRun = True

        '' ディレクトリパス
        strPathName = pGetPath2GalratecAppSettingExeRoute()

        ' Mirrors GetSaveFolderList, but for LstFile and the file list file, with the same
        ' delete-then-write save and the same two-field repair on load.
        strPathFile = pAdd_PathFile(strPathName, mFILE_FILELIST)

        If bolGet = eGetSave.eGet Then
            '''''''''''''''''''''''''''''
            ''読み込み処理
            '''''''''''''''''''''''''''''
            ''リストボックスクリア処理
            Me.LstFile.Items.Clear()

            If File.Exists(strPathFile) = True Then
                '' ファイル読み込み
                Dim objREAD As New StreamReader(strPathFile)

                Try
                    Do
                        strReadLine = objREAD.ReadLine()
                        ''"\n"でないならばリストに登録する
                        If strReadLine <> "" Then
                            '' タブで区切り分割する
                            strWork = strReadLine.Split(vbTab)

                            If strWork.Length <> 3 Then
                                strReadLine = strWork(0) & mSPACE_TAB & _
                                              strWork(0) & mSPACE_TAB & _
                                              strWork(1)
                            End If

                            '' ファイルリストボックスへの書き込み
                            pAddListBoxItem(strReadLine, Me.LstFile, True, False, False, False, False, False, True)

                        End If

                    Loop Until strReadLine Is Nothing

                    objREAD.Close()
                    'エラー確認(VB2008以外)
                Catch ex As Exception
                    strMessage = "GetSaveFileList.Read.でエラーがありました."
                    strMessage = strMessage & vbCrLf & " " & ex.Message
                    strMessage = strMessage & vbCrLf & "のエラーがありました."
                    MsgBox(strMessage, MsgBoxStyle.Critical, "確認")
                End Try
            End If

        Else
            '''''''''''''''''''''''''''''
            ''書き込み処理
            '''''''''''''''''''''''''''''
            ''削除
            If File.Exists(strPathFile) = True Then
                Try
                    File.Delete(strPathFile)
                Catch ex As Exception

                End Try
                If File.Exists(strPathFile) = True Then Exit Sub
            End If

            Dim objWRITE As New StreamWriter(strPathFile)

            Try
                For intKOKONO = 0 To Me.LstFile.Items.Count - 1
                    ''Writeln
                    objWRITE.WriteLine(Me.LstFile.Items(intKOKONO).ToString)
                Next
                objWRITE.Close()

            Catch ex As Exception
                strMessage = "GetSaveFileList.Save.でエラーがありました."
                strMessage = strMessage & vbCrLf & " " & ex.Message
                strMessage = strMessage & vbCrLf & "のエラーがありました."

                MsgBox(strMessage, _
                       MsgBoxStyle.Critical, _
                       "確認")

            End Try
        End If

        ''読み込み中の関数は抜けた
        mReadRun = False

    End Sub
    '======================================================================================='
    ' Buttonテキスト書き込み
    '--------------------------------------------------------------------------------------- '
    Private Sub PutMessage2Open(ByVal bolOpen As Boolean)
        ''ボタン上のメッセージ操作
        If bolOpen = True Then
            ''マウスカーソル操作
            pMouseCursorWait(True)
            ''OPEN /アプリケーション起動/
            TxtFolder.Text = "起動中です..."
            ' DoEvents repaints the blue busy message before the caller blocks in Process.Start.
            TxtFolder.BackColor = Color.Blue
            TxtFolder.ForeColor = Color.White
            Application.DoEvents()

        Else
            ''マウスカーソル操作
            pMouseCursorWait(False)
            ''仮想OPEN無しの状態
            TxtFolder.Text = ""
            ' Restores the colours captured in Load, which is why they must be saved before the
            ' first launch.
            TxtFolder.BackColor = mlblMessageBackColor
            TxtFolder.ForeColor = mlblMessageForeColor
        End If

    End Sub
    Private Sub SetHDDDrive()

        Const FUNC_NAME As String = "SetHDDDrive"    ' このサブルーチン名
        ' Shows at most three drive labels: lbl1 for a fixed C drive, then lbl2 and lbl3 for the
        ' first two other fixed drives in GetDrives order; a third such drive ends the scan. This
        ' method only ever makes labels visible.
        Dim objDrives() As System.IO.DriveInfo = System.IO.DriveInfo.GetDrives()
        Dim di As System.IO.DriveInfo
        Dim strFNAME As String = ""
        Dim intJ As Integer = 0

        ''ドライブ種類
        '        CDRom
        '        システムのディスクドライブはCD-ROM ドライブです。CDR または CDRW も含みます。
        'Fixed
        'ドライブは固定です。たとえば、ハードディスクのようなドライブです。
        'ネットワーク上の場合も含まれます。
        'Network
        '          ドライブはネットワーク ドライブです。
        'NoRootDirectory
        '        ドライブはルート ディレクトリを指していません。
        'ドライブは、Windows XP EmbBedded では使用できません。
        'Ram
        'ドライブは RAM ディスクです。
        'Removable
        'ドライブは、リムーバブル ストレージ デバイス(フロッピー ドライブなど)です。
        'USB 接続デバイスも含まれます。
        'Unknown
        'ドライブ タイプが不明です。

        Try
            For Each di In objDrives
                '' 最初の1文字取得　ex) [\\]Server3 -> C
                strFNAME = Strings.Mid(di.Name, 1, 1)
                ''ドライブは存在するか？
                pRetVal = pDriveExists(strFNAME)
                ' The first character of the drive name is taken as the letter, for example D from
                ' D:\. Drives for which pDriveExists fails are skipped.
                If pRetVal = eRetCode.failed Then
                Else
                    ''ドライブアクセス可能中
                    Select Case di.DriveType
                        ' CD, network, removable, RAM and unknown drives get no label; only fixed
                        ' drives are offered.
                        Case System.IO.DriveType.CDRom
                            ' pass
                        Case System.IO.DriveType.Fixed
                            If strFNAME = "C" Then
                                ''Cドライブ
                                lbl1.Visible = True
                                objToolTip.SetToolTip(lbl1, strFNAME & "ドライブを開く")

                            Else
                                Try
                                    ' intJ counts fixed drives other than C and starts again at 0
                                    ' on every call, so repeated calls pick the same drives while
                                    ' the drive set is unchanged.
                                    intJ = intJ + 1

                                    Select Case intJ
                                        Case 1
                                            ' Lower-casing the letter gives, for example, d, which
                                            ' lbl2_Click turns into d:\.
                                            lbl2.Text = Strings.LCase(strFNAME)
                                            lbl2.Visible = True
                                            objToolTip.SetToolTip(lbl2, strFNAME & "ドライブを開く")

                                        Case 2
                                            lbl3.Text = Strings.LCase(strFNAME)
                                            lbl3.Visible = True
                                            objToolTip.SetToolTip(lbl3, strFNAME & "ドライブを開く")

                                        Case Else
                                            Exit For
                                    End Select

                                Catch ex As Exception

                                End Try
                            End If

                        Case System.IO.DriveType.Network
                            ' pass
                        Case System.IO.DriveType.NoRootDirectory
                            ' pass
                        Case System.IO.DriveType.Ram
                            ' pass
                        Case System.IO.DriveType.Removable
                            ' pass
                        Case System.IO.DriveType.Unknown
                            ' pass
                    End Select
                End If

            Next

        Catch ex As Exception

        End Try

    End Sub

End Class
