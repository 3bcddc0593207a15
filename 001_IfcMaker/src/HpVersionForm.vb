Namespace IfcMaker
''' <summary>
''' バージョン情報とユーザー登録
''' </summary>
Public Class HpVersionForm

    ''' <summary>
    ''' The fields are filled from the shared values on each load, so they show the values from the
    ''' last registration.
    ''' </summary>
    Private Sub HpVersionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LblVersion.Text = "Ver. " & SystemVer
        TxtSerialNo.Text = Srial_No
        TxtUserID.Text = g_UserID
        TxtUserPass.Text = g_UserPass
        TxtUserName.Text = g_UserName
    End Sub

    ''' <summary>
    ''' 入力したユーザー情報を保存し、ライセンス認証をやり直す。
    ''' </summary>
    Private Sub BtnRegist_Click(sender As Object, e As EventArgs) Handles BtnRegist.Click
        ' The text boxes go into the shared values first, and SaveSetting then stores them under
        ' the License section for later loads.
        Srial_No = TxtSerialNo.Text
        g_UserID = TxtUserID.Text
        g_UserPass = TxtUserPass.Text
        g_UserName = TxtUserName.Text
        SaveSetting(ThisAppWeb, "License", "SerialNo", Srial_No)
        SaveSetting(ThisAppWeb, "License", "UserID", g_UserID)
        SaveSetting(ThisAppWeb, "License", "UserPass", g_UserPass)
        SaveSetting(ThisAppWeb, "License", "UserName", g_UserName)
        ' NetMode is set to 2 and the licence check runs only after all four values are stored.
        NetMode = 2
        Chk_Protect_Attest()
    End Sub

    ''' <summary>
    ''' Closing does not save anything, so edits are dropped unless BtnRegist was pressed first.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
