Namespace IfcMaker
Partial Class RCForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents RdBtnHanti02 As RadioButton
    Friend WithEvents RdBtnHanti01 As RadioButton
    Friend WithEvents Label11 As Label
    Friend WithEvents PicBoxKkf As PictureBox
    Friend WithEvents Label12 As Label
    Friend WithEvents GrpBoxKhnB As GroupBox
    Friend WithEvents ChkBoxShoban As CheckBox
    Friend WithEvents GrpBoxKhnS As GroupBox
    Friend WithEvents Label12_06 As Label
    Friend WithEvents Label12_05 As Label
    Friend WithEvents Label12_02 As Label
    Friend WithEvents TxtShobanT01 As TextBox
    Friend WithEvents Label12_04 As Label
    Friend WithEvents TxtShobanT05 As TextBox
    Friend WithEvents TxtShobanT04 As TextBox
    Friend WithEvents TxtShobanT03 As TextBox
    Friend WithEvents TxtShobanT02 As TextBox
    Friend WithEvents Label12_03 As Label
    Friend WithEvents ChkHariLlen As CheckBox
    Friend WithEvents ChkHariBlen As CheckBox
    Friend WithEvents PicBoxKuiN As PictureBox
    Friend WithEvents BtnStgB As Button
    Friend WithEvents BtnKkfB As Button
    Friend WithEvents TabPageView As TabPage
    Friend WithEvents GlControl2 As OpenTK.GLControl
    Friend WithEvents GlControl1 As OpenTK.GLControl
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents PicBoxKui As PictureBox
    Friend WithEvents LblHariLPic1 As Label
    Friend WithEvents LblHariLPic5 As Label
    Friend WithEvents LblHariLPic4 As Label
    Friend WithEvents LblHariLPic3 As Label
    Friend WithEvents LblHariLPic2 As Label
    Friend WithEvents LblHariBPic5 As Label
    Friend WithEvents LblHariBPic4 As Label
    Friend WithEvents LblHariBPic3 As Label
    Friend WithEvents LblHariBPic2 As Label
    Friend WithEvents LblHariBPic1 As Label
    Friend WithEvents GrpBoxHariL02 As GroupBox
    Friend WithEvents GrpBoxHariL01 As GroupBox
    Friend WithEvents RBtnHariLH02 As RadioButton
    Friend WithEvents RBtnHariLH01 As RadioButton
    Friend WithEvents GrpBoxHariB02 As GroupBox
    Friend WithEvents GrpBoxHariB01 As GroupBox
    Friend WithEvents RBtnHariBH02 As RadioButton
    Friend WithEvents RBtnHariBH01 As RadioButton
    Friend WithEvents ImageList1 As ImageList
End Class
End Namespace
