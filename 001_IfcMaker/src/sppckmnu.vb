' Refreshes SP_MODE and then enables or disables saving, recent files, model output and the model
' view button. Chk_Protect_Attest sets SP_MODE through the web check (NetMode 2) or the network
' key check (NetMode 99). It then calls Sp_Pro_Menu_Check, which disables those items only when
' SP_MODE is -1; in that case it also shows a notice dialog and copies -1 into NetMode.
Namespace IfcMaker
Module sppckmnu
    Public Sub Sp_Pro_Menu_Check()

        Dim MenuFlg As Boolean

        Select Case SP_MODE
            Case -1
                MenuFlg = False
            Case Else
                MenuFlg = True

        End Select

        If SP_MODE = -1 Then
            Dim dlg As New MessageBoxEX("評価版", "本システムは、評価版モードで動作します。" & vbCrLf & "モードを変更するには、『ヘルプ』－『バージョン情報』－『ユーザー登録』で設定を行ってください。")
            dlg.ShowDialog()
            dlg.Dispose()
            NetMode = SP_MODE

        End If

        RCForm.FSaveMenuItem.Enabled = MenuFlg      'データ上書き保存
        RCForm.FSaveASMenuItem.Enabled = MenuFlg
        RCForm.FRecentMenuItem1.Enabled = MenuFlg
        RCForm.FRecentMenuItem2.Enabled = MenuFlg
        RCForm.FRecentMenuItem3.Enabled = MenuFlg
        RCForm.FRecentMenuItem4.Enabled = MenuFlg
        RCForm.FRecentMenuItem5.Enabled = MenuFlg

        RCForm.ModelOutputMenuItem.Enabled = MenuFlg
        RCForm.BtnModelView.Enabled = MenuFlg

    End Sub

    Public Sub Chk_Protect_Attest()

        ' Any other NetMode leaves SP_MODE unchanged before the menu check.
        Select Case NetMode
            Case 2
                SP_MODE = g_WebLicense.LCheck(ProgramNum, gPassName, Srial_No, g_UserID, g_UserPass, g_UserName)
            Case 99
                SP_MODE = NetKey_LCheck()
        End Select

        Sp_Pro_Menu_Check()

    End Sub

End Module
End Namespace
