Namespace IfcMaker
Partial Class RCForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtStg01 As System.Windows.Forms.TextBox
    Friend WithEvents GrpBoxStgA As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxHanti As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxHantiD As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TxtHanti01 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtHanti02 As System.Windows.Forms.TextBox
    Friend WithEvents PicBoxHanti As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PicBoxHariS As System.Windows.Forms.PictureBox
    Friend WithEvents GrpBoxHariS As System.Windows.Forms.GroupBox
    Friend WithEvents LblHariS03 As System.Windows.Forms.Label
    Friend WithEvents LblHariS02 As System.Windows.Forms.Label
    Friend WithEvents TxtHariS07 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHariS06 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHariS05 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHariS04 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHariS03 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHariS02 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHariS00 As System.Windows.Forms.TextBox
    Friend WithEvents TxtHariS01 As System.Windows.Forms.TextBox
    Friend WithEvents LblHariS01 As System.Windows.Forms.Label
    Friend WithEvents LblHariS00 As System.Windows.Forms.Label
    Friend WithEvents LblHariS05 As System.Windows.Forms.Label
    Friend WithEvents LblHariS04 As System.Windows.Forms.Label
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxKui As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_KuiAGrid As System.Windows.Forms.Label
    Friend WithEvents KuiAGrid As IfcMaker.GARDENIA_GRID
    Friend WithEvents BtnKuiA_x As System.Windows.Forms.Button
    Friend WithEvents GrpBoxKhn As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxHariL As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxHariB As System.Windows.Forms.GroupBox
    Friend WithEvents TxtHariBH As System.Windows.Forms.TextBox
    Friend WithEvents GrpBoxKkf As System.Windows.Forms.GroupBox
    Friend WithEvents BtnStgA As System.Windows.Forms.Button
    Friend WithEvents BtnKkfA As System.Windows.Forms.Button
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents KuiNGrid As IfcMaker.GARDENIA_GRID
    Friend WithEvents Lbl_KuiNGrid As System.Windows.Forms.Label
    Friend WithEvents GrpBoxKuiN As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtHariKkf01 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtHariKkf02 As System.Windows.Forms.TextBox
    Friend WithEvents GrpBoxHantiC As System.Windows.Forms.GroupBox
End Class
End Namespace
