' Implements the form's save, save-as, recent-file, exit and help menu handlers. Saving gathers
' the control values into RCData through ControlToData_Sub and InputDataToModelData and writes
' them with WriteXML. It then refreshes the five-entry recent-file list kept in the VB application
' settings and copies the data to IFCMAKER.ORG in the application folder. DataUpdateCheck writes
' the current data to IFCMAKER.EDT and compares it with that ORG copy, so ORG is rewritten after
' each successful save or load to keep change detection correct. Exit, opening a recent file and
' program update all call DataUpdateCheck first.
Imports System.IO

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

#Region "メニューアイテムイベント"

#Region "ファイルメニュー"
    ''' <summary>
    ''' Saves to the current fileName, showing the dialog only when there is no name yet or the name
    ''' ends in .ifmd. Cancelling a dialog exits before the window title and the IFCMAKER.ORG
    ''' snapshot are touched, so the data still counts as changed.
    ''' </summary>
    Private Sub FSaveMenuItem_Click(sender As Object, e As EventArgs) Handles FSaveMenuItem.Click
        ControlToData_Sub() 'データセット 
        InputDataToModelData() '入力データをモデルデータに移し替える

        If fileName = "" Then
            SaveFileDialog1.FileName = "ifcmakerdata.ifm"
            SaveFileDialog1.InitialDirectory = dataPath
            SaveFileDialog1.Filter =
                "IfcMakerデータファイル(*.ifm)|*.ifm"
            SaveFileDialog1.Title = "保存するファイルを選択してください"

            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            WriteXML(SaveFileDialog1.FileName, RCData)

            fileName = SaveFileDialog1.FileName
            UpdateFileMenu(fileName)
        Else
            'データフォルダ,拡張子等の変更が必要
            Dim fn() As String = {IO.Path.ChangeExtension(fileName, Nothing), IO.Path.GetExtension(fileName)}
            ' fn(0) is the path without its extension and fn(1) the extension. "C:\data\pier.ifmd"
            ' gives ".ifmd". Such files are never overwritten; the user must pick a new .ifm name
            ' instead.
            If fn(1) = ".ifmd" Then
                ' Takes the last backslash-separated piece of the extensionless path:
                ' "C:\data\pier" gives "pier", which is offered as "pier.ifm".
                Dim ftmp() As String = fn(0).Split(CChar("\"))
                SaveFileDialog1.FileName = ftmp(ftmp.Length - 1) & ".ifm"
                SaveFileDialog1.InitialDirectory = dataPath
                SaveFileDialog1.Filter =
                    "IfcMakerデータファイル(*.ifm)|*.ifm"
                SaveFileDialog1.Title = "保存するファイルを選択してください"

                If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                WriteXML(SaveFileDialog1.FileName, RCData)

                fileName = SaveFileDialog1.FileName
                UpdateFileMenu(fileName)
            Else
                ' A file with any other extension is overwritten in place without prompting.
                WriteXML(fileName, RCData)
                UpdateFileMenu(fileName)
            End If
        End If
        ' The last backslash-separated piece is the bare file name, e.g. "C:\data\pier.ifm" gives
        ' "pier.ifm" for the title bar.
        Dim fn2() As String = fileName.Split(CChar("\"))
        Me.Text = "IfcMaker - RC横桟橋 - " & fn2(fn2.Count - 1)
        ' Refreshes the saved-state snapshot that DataUpdateCheck compares against, so the data
        ' just saved no longer counts as modified.
        WriteXML(appPath & "\IFCMAKER.ORG", RCData)
    End Sub

    ''' <summary>
    ''' Always shows the dialog and proposes the current name with an .ifm extension. The file,
    ''' recent list, title and snapshot are updated only on OK.
    ''' </summary>
    Private Sub FSaveASMenuItem_Click(sender As Object, e As EventArgs) Handles FSaveASMenuItem.Click
        ControlToData_Sub() 'データセット
        InputDataToModelData() '入力データをモデルデータに移し替える

        If fileName = "" Then
            SaveFileDialog1.FileName = "ifcmakerdata.ifm"
        Else  '拡張子を変更する
            Dim wk() As String = fileName.Split(CChar("\"))
            ' Splits at the first dot, so "C:\d\my.pier.ifmd" proposes "my.ifm", not
            ' "my.pier.ifm".
            Dim wkser() As String = wk(wk.Length - 1).Split(CChar("."))
            SaveFileDialog1.FileName = wkser(0) & ".ifm"
        End If
        SaveFileDialog1.InitialDirectory = dataPath
        SaveFileDialog1.Filter =
            "IfcMakerデータファイル(*.ifm)|*.ifm"
        SaveFileDialog1.Title = "保存するファイルを選択してください"

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            WriteXML(SaveFileDialog1.FileName, RCData)

            fileName = SaveFileDialog1.FileName
            UpdateFileMenu(fileName)

            Dim fn() As String = fileName.Split(CChar("\"))
            Me.Text = "IfcMaker - RC横桟橋 - " & fn(fn.Count - 1)
            WriteXML(appPath & "\IFCMAKER.ORG", RCData)
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the five recent-file items. The clicked item, matched by reference,
    ''' supplies its Text as the full path to open.
    ''' </summary>
    Private Sub FRecentMenuItem_Click(sender As Object, e As EventArgs) Handles _
        FRecentMenuItem1.Click,
        FRecentMenuItem2.Click,
        FRecentMenuItem3.Click,
        FRecentMenuItem4.Click,
        FRecentMenuItem5.Click
        Dim tmpFileName As String = ""
        ' DataUpdateCheck returns False when the user cancels handling of pending edits, and that
        ' aborts the open.
        If DataUpdateCheck() = False Then Exit Sub '変更がある場合は処理終了
        '新しいデータの読み込み
        If sender Is FRecentMenuItem1 Then tmpFileName = FRecentMenuItem1.Text
        If sender Is FRecentMenuItem2 Then tmpFileName = FRecentMenuItem2.Text
        If sender Is FRecentMenuItem3 Then tmpFileName = FRecentMenuItem3.Text
        If sender Is FRecentMenuItem4 Then tmpFileName = FRecentMenuItem4.Text
        If sender Is FRecentMenuItem5 Then tmpFileName = FRecentMenuItem5.Text

        ' Tries the native format first. If that fails, ReadXMLO fills OData, which is converted
        ' through SystemDataToModelData, ModelDataToInputData and createKZahyou before a warning
        ' about incomplete imported data is shown.
        If ReadXML(tmpFileName, RCData) = True Then
            ModelDataToInputData()
            UpdateFileMenu(tmpFileName)

            Tab_No = -1
            ' Selecting the root first makes the next assignment a real change of selection, so
            ' the tree's selection handling runs even if the first child was already selected.
            TreeView1.SelectedNode = TreeView1.Nodes.Item(0)  '処理を走らせる為
            TreeView1.SelectedNode = TreeView1.Nodes.Item(0).Nodes.Item(0)
            TreeView1.Focus()
        Else
            If ReadXMLO(tmpFileName, OData) = False Then
                Dim errorMsgEx As New MessageBoxEX("ファイルエラー", "ファイルを読み込むことができませんでした。" & Environment.NewLine & _
                                                "ファイルが存在しているか確認してください。")
                errorMsgEx.ShowDialog()
                errorMsgEx.Dispose()
                ' Returning here leaves fileName, the title and the snapshot unchanged.
                Exit Sub
            Else
                SystemDataToModelData()
                ModelDataToInputData()
                createKZahyou()
                UpdateFileMenu(tmpFileName)

                Dim msgEx As New MessageBoxEX("注意事項", "杭諸元では上部工下端から杭先端部の寸法を読み込んでいます。" & vbCrLf & _
                    "杭頭部を上部工に埋め込む場合は、「杭長」,「上杭長」,「埋込長」の調整してください。" & vbCrLf & _
                    "また、横桟橋関連のシステムからの形状情報では不足している情報があるため、" & vbCrLf & _
                    "各項目の見直しを推奨します。")
                msgEx.ShowDialog()
                msgEx.Dispose()

                Tab_No = -1
                TreeView1.SelectedNode = TreeView1.Nodes.Item(0)  '処理を走らせる為
                TreeView1.SelectedNode = TreeView1.Nodes.Item(0).Nodes.Item(0)
                TreeView1.Focus()

            End If
        End If
        ' This point is reached only after a successful read, so a failed open never replaces the
        ' current file name.
        fileName = tmpFileName

        If Not errorMB Is Nothing Then
            errorMB.Close()
        End If


        Dim fn() As String = fileName.Split(CChar("\"))
        Me.Text = "IfcMaker - RC横桟橋 - " & fn(fn.Count - 1)
        ' Taking the snapshot after loading means the freshly opened data starts out unmodified.
        WriteXML(appPath & "\IFCMAKER.ORG", RCData)
    End Sub

    ''' <summary>
    ''' Moves FileName to the top of the recent list: it finds the file's slot, shifts the entries
    ''' above that slot down by one, then reloads the menu from the stored settings.
    ''' </summary>
    Sub UpdateFileMenu(FileName As String)
        Dim npos As Integer
        OnRecentFilesList(FileName, npos)
        WriteRecentFiles(FileName, npos)
        GetRecentFiles()
    End Sub

    ''' <summary>
    ''' Returns -1 and sets npos to the 1-based position of the matching item, or returns 0 with
    ''' npos = 5 when FileName is not listed.
    ''' </summary>
    Function OnRecentFilesList(ByVal FileName As String, ByRef npos As Integer) As Integer

        If FRecentMenuItem1.Text = FileName Then
            OnRecentFilesList = -1
            npos = 1
        ElseIf FRecentMenuItem2.Text = FileName Then
            OnRecentFilesList = -1
            npos = 2
        ElseIf FRecentMenuItem3.Text = FileName Then
            OnRecentFilesList = -1
            npos = 3
        ElseIf FRecentMenuItem4.Text = FileName Then
            OnRecentFilesList = -1
            npos = 4
        ElseIf FRecentMenuItem5.Text = FileName Then
            OnRecentFilesList = -1
            npos = 5
        Else
            OnRecentFilesList = 0
            npos = 5
        End If
    End Function

    ''' <summary>
    ''' Shifts RecentFile1 to npos-1 down one slot each and writes OpenFileName as RecentFile1. For
    ''' example, with A,B,C,D,E stored and C reopened, npos is 3: RecentFile3=B, RecentFile2=A,
    ''' RecentFile1=C, giving C,A,B,D,E. A new name uses npos 5, so the old fifth entry is
    ''' overwritten and drops off.
    ''' </summary>
    Sub WriteRecentFiles(ByVal OpenFileName As String, ByVal npos As Integer)

        Dim i As Integer
        Dim sBuf As String 'Buffer
        Dim sKey As String 'Key name

        For i = npos - 1 To 1 Step -1
            ' Read entry.
            sKey = "RecentFile" & CStr(i)
            sBuf = GetSetting("IfcMaker_RC", ThisKey, sKey, "")
            ' Write entry.
            If sBuf <> "" Then
                sKey = "RecentFile" & CStr(i + 1)
                SaveSetting("IfcMaker_RC", ThisKey, sKey, sBuf)
            End If
        Next i

        ' Write most recently used file to registry.
        SaveSetting("IfcMaker_RC", ThisKey, "RecentFile1", OpenFileName)

    End Sub

    ''' <summary>
    ''' Loads the stored recent-file entries into the menu items and derives dataPath, the starting
    ''' folder for the save dialogs. When no RecentFile1 is stored, dataPath falls back to the DATA
    ''' subfolder of appPath and the menu is left as it was.
    ''' </summary>
    Sub GetRecentFiles()

        Dim i As Integer
        Dim Settings

        '起動ファイル位置の取得
        If GetSetting("IfcMaker_RC", ThisKey, "RecentFile1", "") = Nothing Then
            dataPath = appPath & "\DATA"
        Else
            dataPath = GetSetting("IfcMaker_RC", ThisKey, "RecentFile1", "")
            Dim pathLen As Integer = Len(dataPath)
            ' Scans backwards for the last backslash. For "C:\data\pier.ifm" (16 characters) it
            ' stops at i = 8, and Left keeps 8 characters, giving "C:\data\".
            For i = 0 To pathLen - 1
                If "\" = Mid(dataPath, pathLen - i, 1) Then
                    Exit For
                End If
            Next
            dataPath = Strings.Left(dataPath, pathLen - i)

            Settings = (GetAllSettings("IfcMaker_RC", ThisKey))
            ' dataPath is then replaced by the folder of the first value GetAllSettings returns.
            ' That result is a two-dimensional array with key names in column 0 and values in
            ' column 1.
            dataPath = System.IO.Path.GetDirectoryName(CType(Settings(0, 1), String))

            ' Reset the recent file names.
            For i = 0 To UBound(Settings)
                If Settings(i, 0).Equals("RecentFile1") Then
                    FRecentMenuItem1.Text = CType(Settings(i, 1), String)
                    FRecentMenuItem1.Visible = True
                End If
                If Settings(i, 0).Equals("RecentFile2") Then
                    FRecentMenuItem2.Text = CType(Settings(i, 1), String)
                    FRecentMenuItem2.Visible = True
                End If
                If Settings(i, 0).Equals("RecentFile3") Then
                    FRecentMenuItem3.Text = CType(Settings(i, 1), String)
                    FRecentMenuItem3.Visible = True
                End If
                If Settings(i, 0).Equals("RecentFile4") Then
                    FRecentMenuItem4.Text = CType(Settings(i, 1), String)
                    FRecentMenuItem4.Visible = True
                End If
                If Settings(i, 0).Equals("RecentFile5") Then
                    FRecentMenuItem5.Text = CType(Settings(i, 1), String)
                    FRecentMenuItem5.Visible = True
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Closes the form only when DataUpdateCheck allows it.
    ''' </summary>
    Private Sub FExitMenuItem_Click(sender As Object, e As EventArgs) Handles FExitMenuItem.Click
        If DataUpdateCheck() = False Then Exit Sub '変更がある場合は処理終了
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when the caller may go on. It writes the current data to IFCMAKER.EDT and, if
    ''' chk_data against IFCMAKER.ORG returns True, asks the user what to do. Result 0 saves using
    ''' the same dialog rules as FSaveMenuItem_Click, 1 continues without saving, and any other
    ''' result returns False. Cancelling a save dialog also returns False.
    ''' </summary>
    Function DataUpdateCheck() As Boolean

        ControlToData_Sub() 'データセット
        InputDataToModelData() '入力データをモデルデータに移し替える

        FileIO.WriteXML(appPath & "\IFCMAKER.EDT", RCData) 'データ書き込み

        If FileIO.chk_data(appPath & "\IFCMAKER.EDT", appPath & "\IFCMAKER.ORG") Then
            Dim mb As New MessageBoxYNC("保存確認", "データが更新されています。保存しますか。", 0)
            mb.ShowDialog()
            If mb.result = 0 Then

                If fileName = "" Then
                    SaveFileDialog1.FileName = "ifcmakerdata.ifm"
                    ' Unlike the menu save, this dialog gets an empty InitialDirectory instead of
                    ' dataPath.
                    SaveFileDialog1.InitialDirectory = ""
                    SaveFileDialog1.Filter = "IfcMakerデータファイル(*.ifm)|*.ifm"
                    SaveFileDialog1.Title = "保存するファイルを選択してください"

                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        WriteXML(SaveFileDialog1.FileName, RCData)
                        fileName = SaveFileDialog1.FileName

                        Dim fn() As String = fileName.Split(CChar("\"))
                        Me.Text = "IfcMaker - RC横桟橋 - " & fn(fn.Count - 1)
                        UpdateFileMenu(fileName)
                    Else
                        DataUpdateCheck = False
                        Exit Function
                    End If
                Else
                    Dim fn() As String = {IO.Path.ChangeExtension(fileName, Nothing), IO.Path.GetExtension(fileName)}
                    If fn(1) = ".ifmd" Then
                        Dim ftmp() As String = fn(0).Split(CChar("\"))
                        SaveFileDialog1.FileName = ftmp(ftmp.Length - 1) & ".ifm"
                        SaveFileDialog1.InitialDirectory = dataPath
                        SaveFileDialog1.Filter = "IfcMakerデータファイル(*.ifm)|*.ifm"
                        SaveFileDialog1.Title = "保存するファイルを選択してください"

                        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            WriteXML(SaveFileDialog1.FileName, RCData)

                            fileName = SaveFileDialog1.FileName
                            UpdateFileMenu(fileName)
                        Else
                            DataUpdateCheck = False
                            Exit Function
                        End If
                    Else
                        WriteXML(fileName, RCData)
                        UpdateFileMenu(fileName)
                    End If
                End If

                ' The snapshot is refreshed only when the user chose to save. Continuing without
                ' saving keeps the old snapshot, so the data still counts as modified at the next
                ' check.
                WriteXML(appPath & "\IFCMAKER.ORG", RCData)

            ElseIf mb.result <> 1 Then
                DataUpdateCheck = False
                Exit Function
            End If
        End If

        DataUpdateCheck = True
    End Function

#End Region

#End Region

#Region "ヘルプメニュー"
    '商品概論マニュアル
    Private Sub HpManual1MenuItem_Click(sender As Object, e As EventArgs)
        ' Opens the PDF in appPath with its associated application. If Process.Start throws, for
        ' example for a missing file, the exception message is shown.
        Dim filePath As String = appPath & "\商品概説書.pdf"
        Try
            System.Diagnostics.Process.Start(filePath)
        Catch ex As Exception
            Dim em As New MessageBoxEX("エラー", ex.Message)
            em.ShowDialog()
            Exit Sub
        End Try
    End Sub

    '操作説明書
    Private Sub HpManual2MenuItem_Click(sender As Object, e As EventArgs) Handles HpManual2MenuItem.Click
        Dim filePath As String = appPath & "\操作説明書.pdf"
        Try
            System.Diagnostics.Process.Start(filePath)
        Catch ex As Exception
            Dim em As New MessageBoxEX("エラー", ex.Message)
            em.ShowDialog()
            Exit Sub
        End Try
    End Sub

    'よくあるご質問
    Private Sub HpFAQMenuItem_Click(sender As Object, e As EventArgs) Handles HpFAQMenuItem.Click
        ' Opens the FAQ web page through the shell, which normally means the default browser.
        Dim filePath As String = "https://www.vendor.example/products/k29/faq.htm"
        Try
            System.Diagnostics.Process.Start(filePath)
        Catch ex As Exception
            Dim em As New MessageBoxEX("エラー", ex.Message)
            em.ShowDialog()
            Exit Sub
        End Try
    End Sub

    'バージョン情報
    Private Sub HpVersionMenuItem_Click(sender As Object, e As EventArgs) Handles HpVersionMenuItem.Click
        ' Shows the version form modally and disposes the default instance. Afterwards a negative
        ' NetMode disables the model output menu item and button, and any other value enables
        ' them.
        My.Forms.HpVersionForm.ShowDialog()
        My.Forms.HpVersionForm.Dispose()

        If ProtectGlobalValue.NetMode < 0 Then
            ModelOutputMenuItem.Enabled = False
            BtnModelView.Enabled = False
        Else
            ModelOutputMenuItem.Enabled = True
            BtnModelView.Enabled = True
        End If
    End Sub

    'ユーザーページ
    Private Sub HpUserPageMenuItem_Click(sender As Object, e As EventArgs) Handles HpUserPageMenuItem.Click
        Dim filePath As String
        Dim uid As String = ProtectGlobalValue.g_UserID
        Dim upas As String = ProtectGlobalValue.g_UserPass

        ' Appends the stored user ID and password as query parameters together with an auto flag.
        ' If either value is empty, the login page opens without parameters.
        Dim place As String = "?imp_Login_ID=" & uid & "&imp_PassWord=" & upas & "&auto"
        If uid = "" Or upas = "" Then
            place = ""
        End If

        filePath = "https://license.vendor.example/user/login.jsp" & place

        Try
            System.Diagnostics.Process.Start(filePath)
        Catch ex As Exception
            Dim em As New MessageBoxEX("エラー", ex.Message)
            em.ShowDialog()
            Exit Sub
        End Try
    End Sub

    '更新履歴
    Private Sub HpChangeLogMenuItem_Click(sender As Object, e As EventArgs) Handles HpChangeLogMenuItem.Click
        ' Reads AutoVerUp.inf as Shift_JIS, skips its first six lines and uses the seventh line as
        ' the target to open.
        Dim sr As StreamReader = My.Computer.FileSystem.OpenTextFileReader(appPath & "\AutoVerUp.inf", System.Text.Encoding.GetEncoding("shift_jis"))
        sr.ReadLine()
        sr.ReadLine()
        sr.ReadLine()
        sr.ReadLine()
        sr.ReadLine()
        sr.ReadLine()
        Dim filePath As String = sr.ReadLine
        sr.Close()

        Try
            System.Diagnostics.Process.Start(filePath)
        Catch ex As Exception
            Dim em As New MessageBoxEX("エラー", ex.Message)
            em.ShowDialog()
            Exit Sub
        End Try

    End Sub

    'プログラムを更新する
    Private Sub HpUpdateMenuItem_Click(sender As Object, e As EventArgs) Handles HpUpdateMenuItem.Click
        ' Runs only after DataUpdateCheck allows it. It starts AutoVerUp.exe and polls it every 10
        ' ms on the form's thread until it exits. Exit code 0 returns to the form, 3 quits the
        ' application, and codes other than 0, 3 and 259 just leave the handler.
        Dim eCode As Integer
        Dim myProcess As System.Diagnostics.Process

        If DataUpdateCheck() = True Then
            myProcess = System.Diagnostics.Process.Start(appPath & "\AutoVerUp.exe")
            Do
                If myProcess.HasExited Then
                    eCode = myProcess.ExitCode
                    myProcess.Close()
                    myProcess.Dispose()
                    If eCode = 0 Then
                        Exit Do
                    ElseIf eCode = 259 Then
                        myProcess.WaitForExit(10)
                    ElseIf eCode = 3 Then
                        ' End follows Application.Exit and ends the process at once, without
                        ' returning to the message loop.
                        Application.Exit()
                        End
                    Else
                        Exit Sub
                    End If

                Else
                    myProcess.WaitForExit(10)
                End If
            Loop
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Toggles the update-check flag and mirrors it in the menu check mark. It then saves the flag
    ''' under the Settings section of IfcMaker_RC, where the Boolean is stored in its string form.
    ''' </summary>
    Private Sub HpUpdateChkMenuItem_Click(sender As Object, e As EventArgs) Handles HpUpdateChkMenuItem.Click
        If ProtectGlobalValue.g_VerCheckFlag = True Then
            ProtectGlobalValue.g_VerCheckFlag = False
        Else
            ProtectGlobalValue.g_VerCheckFlag = True
        End If
        HpUpdateChkMenuItem.Checked = ProtectGlobalValue.g_VerCheckFlag
        SaveSetting("IfcMaker_RC", "Settings", "VerCheckFlag", ProtectGlobalValue.g_VerCheckFlag)
    End Sub
#End Region
End Class
End Namespace
