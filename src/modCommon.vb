Option Explicit On
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Shared helpers for frmOpenLink: return codes, screen, process, path, list-box and registry
''' routines.
''' </summary>
Public Module modCommon

    ''戻り値
    Public Enum eRetCode
        ''' <summary>
        ''' Because ok is 0, a newly declared eRetCode, including pRetVal before any assignment,
        ''' already reads as ok.
        ''' </summary>
        ok = 0
        failed = 1
    End Enum

    ''読込・保存の区分
    Public Enum eGetSave
        eGet = 0
        eSave = 1
    End Enum

    ''スクリーンの幅高さ
    Public Structure pinfWH
        Dim Width As Integer
        Dim Height As Integer
    End Structure

    ''共通の戻り値
    Public pRetVal As eRetCode

    ''自動起動レジストリキー
    Private Const mREG_RUN As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    '======================================================================================='
    ' プライマリスクリーンの幅高さ
    '--------------------------------------------------------------------------------------- '
    Public Function pGetPrimaryScreenWH() As pinfWH
        ' Bounds covers the whole primary screen, taskbar area included, unlike
        ' Screen.GetWorkingArea, which the tests use for placing the window.
        Dim objInfo As pinfWH
        objInfo.Width = Screen.PrimaryScreen.Bounds.Width
        objInfo.Height = Screen.PrimaryScreen.Bounds.Height
        Return objInfo
    End Function
    '======================================================================================='
    ' スクリーン構成: 表示可能座標 X,Y (全スクリーンの左上) と 表示不可座標 X,Y (右下).
    ' 1画面なら全て0. 左に連結した画面があれば X<>0, 上に連結した画面があれば Y<>0.
    ' 戻り値はスクリーン数.
    '--------------------------------------------------------------------------------------- '
    Public Function pGetScreenAreaXy(ByRef lngScreenX As Long, ByRef lngScreenY As Long, _
                                     ByRef lngLimitScreenX As Long, ByRef lngLimitScreenY As Long) As Long
        lngScreenX = 0
        lngScreenY = 0
        lngLimitScreenX = 0
        lngLimitScreenY = 0

        ' With one screen the four outputs stay 0; with two 1920x1080 screens where the second
        ' sits left of the primary, VirtualScreen gives Left -1920, Top 0, Right 1920, Bottom
        ' 1080, and the function returns 2.
        If Screen.AllScreens.Length > 1 Then
            With SystemInformation.VirtualScreen
                lngScreenX = .Left
                lngScreenY = .Top
                lngLimitScreenX = .Right
                lngLimitScreenY = .Bottom
            End With
        End If

        Return Screen.AllScreens.Length
    End Function
    '======================================================================================='
    ' ２重起動チェック: 同じ名前のプロセスが他にあれば ok
    '--------------------------------------------------------------------------------------- '
    Public Function pAppPrevInstance() As eRetCode
        ' ProcessName is the executable name without extension, and the list that
        ' GetProcessesByName returns includes this process, so a count above 1 means at least one
        ' other process with the same name is running.
        Dim strName As String = Process.GetCurrentProcess.ProcessName

        If Process.GetProcessesByName(strName).Length > 1 Then
            Return eRetCode.ok
        End If
        Return eRetCode.failed
    End Function
    '======================================================================================='
    ' タイトルバーの×ボタンを消す
    '--------------------------------------------------------------------------------------- '
    Public Sub pRemoveTitleBarCloseButtom(ByVal objForm As Form)
        ' Setting ControlBox to False removes the whole title-bar control box, so the minimize and
        ' maximize buttons and the system menu go along with the close button.
        objForm.ControlBox = False
    End Sub
    '======================================================================================='
    ' バージョン文字列 (呼び出し元は全て False)
    '--------------------------------------------------------------------------------------- '
    Public Function pGetAppVersion(ByVal bolFull As Boolean) As String
        Return My.Application.Info.Version.ToString
    End Function
    '======================================================================================='
    ' マウスカーソル 待ち(True) / 通常(False)
    '--------------------------------------------------------------------------------------- '
    Public Sub pMouseCursorWait(ByVal bolWait As Boolean)
        If bolWait = True Then
            Cursor.Current = Cursors.WaitCursor
        Else
            Cursor.Current = Cursors.Default
        End If
    End Sub
    '======================================================================================='
    ' 実行ファイル名 (拡張子なし)
    '--------------------------------------------------------------------------------------- '
    Public Function pGetApp2RouteExecuteName() As String
        ' Used as the Run key value name, the settings folder name and the settings file prefix,
        ' so renaming the executable moves all three; for example, an executable named alreVan.exe
        ' gives alreVan.
        Return Path.GetFileNameWithoutExtension(Application.ExecutablePath)
    End Function
    '======================================================================================='
    ' 設定フォルダ: アプリケーションデータ\実行ファイル名 (無ければ作る)
    '--------------------------------------------------------------------------------------- '
    Public Function pGetPath2GalratecAppSettingExeRoute() As String
        ' ApplicationData is per user; the tests move it into a temporary folder by setting
        ' XDG_CONFIG_HOME, which .NET uses for this folder outside Windows.
        Dim strPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                                             pGetApp2RouteExecuteName())
        ' CreateDirectory does nothing if the folder already exists and also creates any missing
        ' parent folders, so callers can write into the returned path straight away.
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function
    '======================================================================================='
    ' パス + ファイル名
    '--------------------------------------------------------------------------------------- '
    Public Function pAdd_PathFile(ByVal strPath As String, ByVal strFile As String) As String
        ' If strFile is rooted, Path.Combine drops strPath and returns strFile alone.
        Return Path.Combine(strPath, strFile)
    End Function
    '======================================================================================='
    ' パスのフォルダ部分  ex) C:\Work\a.txt -> C:\Work , C:\Work -> C:\
    '--------------------------------------------------------------------------------------- '
    Public Function pGetFilePathName2PathName(ByVal strPath As String) As String
        ' For a root such as C:\ there is no parent, and GetDirectoryName returns Nothing, so
        ' callers must handle a missing result.
        Return Path.GetDirectoryName(strPath)
    End Function
    '======================================================================================='
    ' パスの最後の名前  ex) C:\Work\a.txt -> a.txt , C:\Work -> Work
    '--------------------------------------------------------------------------------------- '
    Public Function pGetFilePathName2FileName(ByVal strPath As String) As String
        ' A path ending in a separator, such as C:\Work\, yields an empty string rather than Work.
        Return Path.GetFileName(strPath)
    End Function
    '======================================================================================='
    ' ファイルを持つフォルダの名前  ex) C:\Work\a.txt -> Work
    '--------------------------------------------------------------------------------------- '
    Public Function pGetFilePathName2LastPathName(ByVal strPath As String) As String
        ' For a file directly in a root, such as C:\a.txt, the folder part is C:\ and the result
        ' is empty; for /w/Zeta it is w.
        Return Path.GetFileName(Path.GetDirectoryName(strPath))
    End Function
    '======================================================================================='
    ' 文字列のバイト数 (既定のエンコーディング)
    '--------------------------------------------------------------------------------------- '
    Public Function pLenByte(ByVal strText As String) As Integer
        ' The count depends on the platform's default encoding, so a non-ASCII character may count
        ' as more than one byte, and the same text can give different lengths on different
        ' systems.
        Return System.Text.Encoding.Default.GetByteCount(strText)
    End Function
    '======================================================================================='
    ' リストボックスへの追加.
    ' 呼び出し元は全て 追加(bolAdd)・並べ替え(bolSorted) あり、クリア・重複除外・先頭挿入・
    ' 先頭表示 なしで呼ぶ. Sorted のリストへの Items.Add がそれにあたる.
    '--------------------------------------------------------------------------------------- '
    Public Sub pAddListBoxItem(ByVal strItem As String, ByVal objListBox As ListBox, _
                               ByVal bolAdd As Boolean, ByVal bolClear As Boolean, _
                               ByVal bolSelect As Boolean, ByVal bolNoDuplicate As Boolean, _
                               ByVal bolInsertTop As Boolean, ByVal bolTopIndex As Boolean, _
                               ByVal bolSorted As Boolean)
        ' Items.Add returns the position at which the item actually landed; in a Sorted list box
        ' that is its sorted slot, not the end, so selecting that index selects the new item.
        Dim intIndex As Integer = objListBox.Items.Add(strItem)

        ''追加した行を選択する
        If bolSelect = True Then
            objListBox.SelectedIndex = intIndex
        End If
    End Sub
    '======================================================================================='
    ' フォルダをエクスプローラーで開く
    '--------------------------------------------------------------------------------------- '
    Public Sub pOpenExplorer(ByVal strPath As String)
        ' The path is wrapped in quotes so that a folder name containing spaces reaches
        ' explorer.exe as one argument.
        Process.Start("explorer.exe", ControlChars.Quote & strPath & ControlChars.Quote)
    End Sub
    '======================================================================================='
    ' ドライブ "X:\" の存在
    '--------------------------------------------------------------------------------------- '
    Public Function pDriveExists(ByVal strDrive As String) As eRetCode
        ' Expects only the drive letter: "D" is checked as D:\, while "D:" would become D::\,
        ' which never exists, so it returns failed.
        If Directory.Exists(strDrive & ":\") = True Then
            Return eRetCode.ok
        End If
        Return eRetCode.failed
    End Function
    '======================================================================================='
    ' 自動起動の登録確認: 現在のユーザーの Run キーに 実行ファイル名 の値があれば ok
    '--------------------------------------------------------------------------------------- '
    Public Function pChkRegKey2AutoStart() As eRetCode
        Try
            ' OpenSubKey opens the key read-only and returns Nothing if the key is missing; a
            ' missing key, a missing value or any exception all give failed.
            Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(mREG_RUN)
                If objKey IsNot Nothing AndAlso _
                   objKey.GetValue(pGetApp2RouteExecuteName()) IsNot Nothing Then
                    Return eRetCode.ok
                End If
            End Using
        Catch ex As Exception
        End Try
        Return eRetCode.failed
    End Function
    '======================================================================================='
    ' 自動起動の登録: 実行ファイル名 = 実行ファイルパス
    '--------------------------------------------------------------------------------------- '
    Public Function pREGSet2AutoRun() As eRetCode
        Try
            ' CreateSubKey opens the key for writing, creating it if needed, and SetValue
            ' overwrites an existing value of the same name, so registering twice leaves a single
            ' entry.
            Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(mREG_RUN)
                objKey.SetValue(pGetApp2RouteExecuteName(), Application.ExecutablePath)
            End Using
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function
    '======================================================================================='
    ' 自動起動の登録削除
    '--------------------------------------------------------------------------------------- '
    Public Function pREGDel2AutoRun() As eRetCode
        Try
            ' OpenSubKey with writable True is needed for DeleteValue; a missing key (Nothing
            ' here) or a missing value both throw and so return failed, which the form reports as
            ' a failed removal.
            Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(mREG_RUN, True)
                objKey.DeleteValue(pGetApp2RouteExecuteName())
            End Using
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

End Module
