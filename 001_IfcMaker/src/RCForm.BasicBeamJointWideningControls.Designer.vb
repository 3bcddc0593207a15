Namespace IfcMaker
Partial Class RCForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtHosouT As System.Windows.Forms.TextBox
    Friend WithEvents TxtcntHariB As System.Windows.Forms.TextBox
    Friend WithEvents TxtcntHariL As System.Windows.Forms.TextBox
    Friend WithEvents TxtAllB As System.Windows.Forms.TextBox
    Friend WithEvents TxtAllL As System.Windows.Forms.TextBox
    Friend WithEvents LblKhn06 As System.Windows.Forms.Label
    Friend WithEvents LblKhn10 As System.Windows.Forms.Label
    Friend WithEvents LblKhn08 As System.Windows.Forms.Label
    Friend WithEvents LblKhn07 As System.Windows.Forms.Label
    Friend WithEvents LblKhn04 As System.Windows.Forms.Label
    Friend WithEvents LblKhn03 As System.Windows.Forms.Label
    Friend WithEvents LblKhn02 As System.Windows.Forms.Label
    Friend WithEvents LblKhn01 As System.Windows.Forms.Label
    Friend WithEvents HariLGrid As AEC_GRID
    Friend WithEvents PicBoxHariL As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_HariLGrd As System.Windows.Forms.Label
    Friend WithEvents TxtHariLH As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PicBoxHariB As System.Windows.Forms.PictureBox
    Friend WithEvents HariBGrid As AEC_GRID
    Friend WithEvents Lbl_HariBGrd As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PicBoxStg As System.Windows.Forms.PictureBox
    Friend WithEvents StgGrid As AEC_GRID
    Friend WithEvents GrpBoxStgAB As System.Windows.Forms.GroupBox
    Friend WithEvents RBtnStgB As System.Windows.Forms.RadioButton
    Friend WithEvents RBtnStgA As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_StgGrid As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Lbl_KkfGrid As System.Windows.Forms.Label
    Friend WithEvents GrpBoxKkfB As System.Windows.Forms.GroupBox
    Friend WithEvents RBtnKkfB As System.Windows.Forms.RadioButton
    Friend WithEvents RBtnKkfA As System.Windows.Forms.RadioButton
    Friend WithEvents KkfGrid As AEC_GRID
    Friend WithEvents GrpBoxStgB As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxStgBC As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtStg06 As System.Windows.Forms.TextBox
    Friend WithEvents TxtStg05 As System.Windows.Forms.TextBox
    Friend WithEvents GrpBoxStgBB As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtStg04 As System.Windows.Forms.TextBox
    Friend WithEvents TxtStg03 As System.Windows.Forms.TextBox
    Friend WithEvents GrpBoxStgBA As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtStg02 As System.Windows.Forms.TextBox
End Class
End Namespace
