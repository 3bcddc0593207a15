' Checks at startup that IfcConverter.exe is in the application folder, and ends with an error
' dialog if it is not. Then it reads the system version from SYSVER.DAT and shows the splash form.
' Next it runs AutoVerUp.exe with the saved version-check flag and waits for it to exit before
' closing the splash. A second launch shows a topmost "already running" dialog in the first
' instance.
Imports IfcMaker

Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim strMsg As String = ""
            ' Dir returns an empty string when no file matches, so the missing executable adds a
            ' line to the message.
            If Dir(My.Application.Info.DirectoryPath & "\IfcConverter.exe") = "" Then
                strMsg = strMsg & "実行ファイル(IfcConverter.exe)が見つかりません。" & vbNewLine
            End If

            ' Any collected message means setup is incomplete, and End stops the process before
            ' the version check runs.
            If Len(strMsg) > 0 Then
                strMsg = strMsg & "セットアップが正常に行われていない可能性があります。" & vbNewLine & "システムを終了します。"
                Dim dlg As MessageBoxEX = New MessageBoxEX("エラー", strMsg)
                dlg.ShowDialog()
                dlg.Dispose()
                End
            End If

            ' バージョン追加 Ver.14(START)
            Dim oSysVerSR As IO.StreamReader
            ' Only the first line, decoded as Shift_JIS, becomes SystemVer, and a missing file
            ' throws here.
            oSysVerSR = My.Computer.FileSystem.OpenTextFileReader(My.Application.Info.DirectoryPath & "\SYSVER.DAT", System.Text.Encoding.GetEncoding("shift_jis"))
            SystemVer = oSysVerSR.ReadLine()
            oSysVerSR.Close()
            frmSplash.Show()
            frmSplash.Refresh()

            ' Defaults to "False" when never saved, and is passed as the updater's only argument.
            g_VerCheckFlag = GetSetting("IfcMaker_RC", "Settings", "VerCheckFlag", "False")
            Dim myProcess As Process = Process.Start(System.Windows.Forms.Application.StartupPath + "\AutoVerUp.exe", g_VerCheckFlag)

            Dim intExitCode As Integer
            Do While True
                If myProcess.HasExited Then
                    intExitCode = myProcess.ExitCode
                    myProcess.Close()
                    myProcess.Dispose()
                    Select Case intExitCode
                        Case 0
                            Exit Do

                        Case 259
                            Exit Do

                        ' Exit code 3 from the updater ends this application at once; 0 and any
                        ' other code continue startup.
                        Case 3
                            End

                        Case Else
                            Exit Do

                    End Select
                End If
                ' Each pass waits at most 10 ms, so the loop polls HasExited without spinning
                ' busily.
                myProcess.WaitForExit(10)
            Loop

            ' The splash stays visible for the whole updater run.
            frmSplash.Close()
            ' バージョン追加 Ver.14(E N D)


        End Sub

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Dim dlg As MessageBoxEX = New MessageBoxEX("ロードエラー", "このアプリケーションは既に起動しています。")
            dlg.TopMost = True
            dlg.ShowDialog()
            dlg.Dispose()
        End Sub
    End Class
End Namespace
