Namespace IfcMaker
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HpVersionForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.GrpUser = New System.Windows.Forms.GroupBox()
        Me.LblSerialNo = New System.Windows.Forms.Label()
        Me.LblUserID = New System.Windows.Forms.Label()
        Me.LblUserPass = New System.Windows.Forms.Label()
        Me.LblUserName = New System.Windows.Forms.Label()
        Me.TxtSerialNo = New System.Windows.Forms.TextBox()
        Me.TxtUserID = New System.Windows.Forms.TextBox()
        Me.TxtUserPass = New System.Windows.Forms.TextBox()
        Me.TxtUserName = New System.Windows.Forms.TextBox()
        Me.BtnRegist = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.GrpUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.Location = New System.Drawing.Point(20, 15)
        Me.LblTitle.Size = New System.Drawing.Size(340, 20)
        Me.LblTitle.Text = "IfcMaker - RC横桟橋"
        '
        'LblVersion
        '
        Me.LblVersion.Location = New System.Drawing.Point(20, 40)
        Me.LblVersion.Size = New System.Drawing.Size(340, 20)
        '
        'GrpUser
        '
        Me.GrpUser.Controls.Add(Me.LblSerialNo)
        Me.GrpUser.Controls.Add(Me.TxtSerialNo)
        Me.GrpUser.Controls.Add(Me.LblUserID)
        Me.GrpUser.Controls.Add(Me.TxtUserID)
        Me.GrpUser.Controls.Add(Me.LblUserPass)
        Me.GrpUser.Controls.Add(Me.TxtUserPass)
        Me.GrpUser.Controls.Add(Me.LblUserName)
        Me.GrpUser.Controls.Add(Me.TxtUserName)
        Me.GrpUser.Controls.Add(Me.BtnRegist)
        Me.GrpUser.Location = New System.Drawing.Point(15, 70)
        Me.GrpUser.Size = New System.Drawing.Size(350, 170)
        Me.GrpUser.Text = "ユーザー登録"
        '
        'LblSerialNo, TxtSerialNo
        '
        Me.LblSerialNo.Location = New System.Drawing.Point(10, 25)
        Me.LblSerialNo.Size = New System.Drawing.Size(100, 20)
        Me.LblSerialNo.Text = "製造番号"
        Me.TxtSerialNo.Location = New System.Drawing.Point(115, 22)
        Me.TxtSerialNo.Size = New System.Drawing.Size(220, 22)
        '
        'LblUserID, TxtUserID
        '
        Me.LblUserID.Location = New System.Drawing.Point(10, 53)
        Me.LblUserID.Size = New System.Drawing.Size(100, 20)
        Me.LblUserID.Text = "ユーザーID"
        Me.TxtUserID.Location = New System.Drawing.Point(115, 50)
        Me.TxtUserID.Size = New System.Drawing.Size(220, 22)
        '
        'LblUserPass, TxtUserPass
        '
        Me.LblUserPass.Location = New System.Drawing.Point(10, 81)
        Me.LblUserPass.Size = New System.Drawing.Size(100, 20)
        Me.LblUserPass.Text = "パスワード"
        Me.TxtUserPass.Location = New System.Drawing.Point(115, 78)
        Me.TxtUserPass.Size = New System.Drawing.Size(220, 22)
        Me.TxtUserPass.UseSystemPasswordChar = True
        '
        'LblUserName, TxtUserName
        '
        Me.LblUserName.Location = New System.Drawing.Point(10, 109)
        Me.LblUserName.Size = New System.Drawing.Size(100, 20)
        Me.LblUserName.Text = "会社名"
        Me.TxtUserName.Location = New System.Drawing.Point(115, 106)
        Me.TxtUserName.Size = New System.Drawing.Size(220, 22)
        '
        'BtnRegist
        '
        Me.BtnRegist.Location = New System.Drawing.Point(260, 136)
        Me.BtnRegist.Size = New System.Drawing.Size(75, 25)
        Me.BtnRegist.Text = "登録"
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(290, 250)
        Me.BtnClose.Size = New System.Drawing.Size(75, 25)
        Me.BtnClose.Text = "閉じる"
        '
        'HpVersionForm
        '
        Me.ClientSize = New System.Drawing.Size(380, 290)
        Me.Controls.Add(Me.LblTitle)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.GrpUser)
        Me.Controls.Add(Me.BtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HpVersionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バージョン情報"
        Me.GrpUser.ResumeLayout(False)
        Me.GrpUser.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblTitle As Label
    Friend WithEvents LblVersion As Label
    Friend WithEvents GrpUser As GroupBox
    Friend WithEvents LblSerialNo As Label
    Friend WithEvents LblUserID As Label
    Friend WithEvents LblUserPass As Label
    Friend WithEvents LblUserName As Label
    Friend WithEvents TxtSerialNo As TextBox
    Friend WithEvents TxtUserID As TextBox
    Friend WithEvents TxtUserPass As TextBox
    Friend WithEvents TxtUserName As TextBox
    Friend WithEvents BtnRegist As Button
    Friend WithEvents BtnClose As Button
End Class
End Namespace
