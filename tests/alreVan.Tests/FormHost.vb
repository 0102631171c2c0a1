Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Starts frmOpenLink as the program does, with a settings folder of its own (XDG_CONFIG_HOME)
''' and this program's Run key value set as asked, raises its controls' events and answers its
''' message boxes. The Run key value is put back as found.
''' </summary>
Public Class FormHost
    Implements IDisposable

    Public Const RUN_KEY As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    Public ReadOnly Form As frmOpenLink
    Public ReadOnly SettingsFolder As String
    ''' <summary>The text of each message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly mConfigHome As String
    Private ReadOnly mRunValue As Object
    Private ReadOnly mAnswers As New Queue(Of DialogResult)
    Private WithEvents mTimer As New Timer With {.Interval = 20}

    Public Sub New(Optional ByVal settings As String = Nothing, Optional ByVal folders As String = Nothing,
                   Optional ByVal files As String = Nothing, Optional ByVal autoStart As Boolean = False,
                   Optional ByVal answers() As DialogResult = Nothing)
        mConfigHome = Path.Combine(Path.GetTempPath(), "alreVanTest" & Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", mConfigHome)
        SettingsFolder = pGetPath2GalratecAppSettingExeRoute()
        If settings IsNot Nothing Then File.WriteAllText(SettingsFile, settings)
        If folders IsNot Nothing Then File.WriteAllText(ListFile("alreVanFolder.lst"), folders)
        If files IsNot Nothing Then File.WriteAllText(ListFile("alreVanFile.lst"), files)
        mRunValue = RunValue
        RunValue = If(autoStart, Application.ExecutablePath, Nothing)
        If answers IsNot Nothing Then Answer(answers)
        mTimer.Start()
        Form = New frmOpenLink
        Form.Show()
        Pump()
    End Sub

    Public ReadOnly Property SettingsFile As String
        Get
            Return ListFile(pGetApp2RouteExecuteName() & "_frmOpenLink.ini")
        End Get
    End Property

    Public Function ListFile(ByVal name As String) As String
        Return Path.Combine(SettingsFolder, name)
    End Function

    ''' <summary>A new folder, or a new file with the given text, under this test's own folder.</summary>
    Public Function NewPath(ByVal name As String, Optional ByVal text As String = Nothing) As String
        Dim full = Path.Combine(mConfigHome, "work", name)
        Directory.CreateDirectory(If(text Is Nothing, full, Path.GetDirectoryName(full)))
        If text IsNot Nothing Then File.WriteAllText(full, text)
        Return full
    End Function

    ''' <summary>This program's value in the Run key; Nothing when there is none.</summary>
    Public Shared Property RunValue As Object
        Get
            Using key = Registry.CurrentUser.CreateSubKey(RUN_KEY)
                Return key.GetValue(pGetApp2RouteExecuteName())
            End Using
        End Get
        Set(ByVal value As Object)
            Using key = Registry.CurrentUser.CreateSubKey(RUN_KEY)
                If value Is Nothing Then
                    key.DeleteValue(pGetApp2RouteExecuteName(), False)
                Else
                    key.SetValue(pGetApp2RouteExecuteName(), value)
                End If
            End Using
        End Set
    End Property

    ''' <summary>The answers, in order, to the next message boxes; OK when none is left.</summary>
    Public Sub Answer(ByVal ParamArray results() As DialogResult)
        For Each r In results
            mAnswers.Enqueue(r)
        Next
    End Sub

    Public Sub Pump()
        For i = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>Calls a control's protected On... method, as a user's action does.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, Optional ByVal e As EventArgs = Nothing)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).
            Invoke(target, New Object() {If(e, EventArgs.Empty)})
        Pump()
    End Sub

    Public Sub Click(ByVal target As Object)
        Raise(target, "OnClick")
    End Sub

    Public Sub Drop(ByVal list As ListBox, ByVal ParamArray paths() As String)
        Raise(list, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0,
                                                   DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = If(mAnswers.Count > 0, mAnswers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        Form.Dispose()
        RunValue = mRunValue
        Directory.Delete(mConfigHome, True)
    End Sub

End Class
