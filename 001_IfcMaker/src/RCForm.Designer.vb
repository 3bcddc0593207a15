Namespace IfcMaker
Partial Class RCForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1_1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("基本条件")
        Dim TreeNode1_2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("法線平行方向梁")
        Dim TreeNode1_3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("法線直角方向梁")
        Dim TreeNode1_4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("小梁")
        Dim TreeNode1_5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("接合部")
        Dim TreeNode1_6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("拡幅部")
        Dim TreeNode1_7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ハンチ")
        Dim TreeNode1_8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("杭本数")
        Dim TreeNode1_9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("杭諸元")
        Dim TreeNode1_10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("その他")
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("RC横桟橋", New System.Windows.Forms.TreeNode() {TreeNode1_1, TreeNode1_2, TreeNode1_3, TreeNode1_4, TreeNode1_5, TreeNode1_6, TreeNode1_7, TreeNode1_8, TreeNode1_9, TreeNode1_10})
        Dim TreeNode2_1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("構造：舗装")
        Dim TreeNode2_2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("構造：床版")
        Dim TreeNode2_3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("構造：渡版")
        Dim TreeNode2_4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("構造：梁")
        Dim TreeNode2_5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("施設区分：上部工", New System.Windows.Forms.TreeNode() {TreeNode2_1, TreeNode2_2, TreeNode2_3, TreeNode2_4})
        Dim TreeNode2_6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("施設区分：杭")
        Dim TreeNode2_7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("施設：RC横桟橋", New System.Windows.Forms.TreeNode() {TreeNode2_5, TreeNode2_6})
        Dim TreeNode2_8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("地理情報名", New System.Windows.Forms.TreeNode() {TreeNode2_7})
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("プロジェクト名", New System.Windows.Forms.TreeNode() {TreeNode2_8})
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RCForm))
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FNewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FOpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FOpenASMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FSaveASMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FRecentMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FRecentMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FRecentMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FRecentMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FRecentMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelOutputMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IFCdataMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HpManual2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HpFAQMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.HpVersionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.HpUserPageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HpChangeLogMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HpUpdateMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HpUpdateChkMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage01 = New System.Windows.Forms.TabPage()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.TabPage02 = New System.Windows.Forms.TabPage()
        Me.TreeView2 = New System.Windows.Forms.TreeView()
        Me.BtnModelView = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GrpBoxKhn = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TxtTobanTH = New System.Windows.Forms.TextBox()
        Me.LblKhn08 = New System.Windows.Forms.Label()
        Me.LblKhn10 = New System.Windows.Forms.Label()
        Me.TxtTobanKB = New System.Windows.Forms.TextBox()
        Me.TxtTobanT = New System.Windows.Forms.TextBox()
        Me.LblKhn11 = New System.Windows.Forms.Label()
        Me.TxtTobanB = New System.Windows.Forms.TextBox()
        Me.LblKhn09 = New System.Windows.Forms.Label()
        Me.GrpBoxKhnB = New System.Windows.Forms.GroupBox()
        Me.ChkBoxShoban = New System.Windows.Forms.CheckBox()
        Me.GrpBoxKhnS = New System.Windows.Forms.GroupBox()
        Me.Label12_06 = New System.Windows.Forms.Label()
        Me.Label12_05 = New System.Windows.Forms.Label()
        Me.Label12_02 = New System.Windows.Forms.Label()
        Me.TxtShobanT01 = New System.Windows.Forms.TextBox()
        Me.Label12_04 = New System.Windows.Forms.Label()
        Me.TxtShobanT05 = New System.Windows.Forms.TextBox()
        Me.TxtShobanT04 = New System.Windows.Forms.TextBox()
        Me.TxtShobanT03 = New System.Windows.Forms.TextBox()
        Me.TxtShobanT02 = New System.Windows.Forms.TextBox()
        Me.Label12_03 = New System.Windows.Forms.Label()
        Me.LblKhn12 = New System.Windows.Forms.Label()
        Me.TxtShobanT = New System.Windows.Forms.TextBox()
        Me.LblKhn01 = New System.Windows.Forms.Label()
        Me.LblKhn02 = New System.Windows.Forms.Label()
        Me.LblKhn03 = New System.Windows.Forms.Label()
        Me.LblKhn04 = New System.Windows.Forms.Label()
        Me.LblKhn05 = New System.Windows.Forms.Label()
        Me.LblKhn07 = New System.Windows.Forms.Label()
        Me.TxtTnbGL = New System.Windows.Forms.TextBox()
        Me.LblKhn06 = New System.Windows.Forms.Label()
        Me.TxtAllL = New System.Windows.Forms.TextBox()
        Me.TxtAllB = New System.Windows.Forms.TextBox()
        Me.TxtcntHariL = New System.Windows.Forms.TextBox()
        Me.TxtcntHariB = New System.Windows.Forms.TextBox()
        Me.TxtTnbKB = New System.Windows.Forms.TextBox()
        Me.TxtHosouT = New System.Windows.Forms.TextBox()
        Me.PicBoxKhn = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.LblHariLPic6 = New System.Windows.Forms.Label()
        Me.LblHariLPic5 = New System.Windows.Forms.Label()
        Me.LblHariLPic4 = New System.Windows.Forms.Label()
        Me.LblHariLPic3 = New System.Windows.Forms.Label()
        Me.LblHariLPic2 = New System.Windows.Forms.Label()
        Me.LblHariLPic1 = New System.Windows.Forms.Label()
        Me.GrpBoxHariL = New System.Windows.Forms.GroupBox()
        Me.LblHariLP = New System.Windows.Forms.Label()
        Me.GrpBoxHariL02 = New System.Windows.Forms.GroupBox()
        Me.ChkHariLlen = New System.Windows.Forms.CheckBox()
        Me.GrpBoxHariL01 = New System.Windows.Forms.GroupBox()
        Me.RBtnHariLH02 = New System.Windows.Forms.RadioButton()
        Me.RBtnHariLH01 = New System.Windows.Forms.RadioButton()
        Me.TxtHariLH = New System.Windows.Forms.TextBox()
        Me.HariLGrid = New AEC_GRID()
        Me.Lbl_HariLGrd = New System.Windows.Forms.Label()
        Me.PicBoxHariL = New System.Windows.Forms.PictureBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LblHariBPic6 = New System.Windows.Forms.Label()
        Me.LblHariBPic5 = New System.Windows.Forms.Label()
        Me.LblHariBPic4 = New System.Windows.Forms.Label()
        Me.LblHariBPic3 = New System.Windows.Forms.Label()
        Me.LblHariBPic2 = New System.Windows.Forms.Label()
        Me.LblHariBPic1 = New System.Windows.Forms.Label()
        Me.GrpBoxHariB = New System.Windows.Forms.GroupBox()
        Me.LblHariBP = New System.Windows.Forms.Label()
        Me.GrpBoxHariB02 = New System.Windows.Forms.GroupBox()
        Me.ChkHariBlen = New System.Windows.Forms.CheckBox()
        Me.GrpBoxHariB01 = New System.Windows.Forms.GroupBox()
        Me.RBtnHariBH02 = New System.Windows.Forms.RadioButton()
        Me.RBtnHariBH01 = New System.Windows.Forms.RadioButton()
        Me.TxtHariBH = New System.Windows.Forms.TextBox()
        Me.HariBGrid = New AEC_GRID()
        Me.Lbl_HariBGrd = New System.Windows.Forms.Label()
        Me.PicBoxHariB = New System.Windows.Forms.PictureBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GrpBoxHariS = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LblHariS05 = New System.Windows.Forms.Label()
        Me.LblHariS04 = New System.Windows.Forms.Label()
        Me.LblHariS03 = New System.Windows.Forms.Label()
        Me.LblHariS02 = New System.Windows.Forms.Label()
        Me.TxtHariS07 = New System.Windows.Forms.TextBox()
        Me.TxtHariS06 = New System.Windows.Forms.TextBox()
        Me.TxtHariS05 = New System.Windows.Forms.TextBox()
        Me.TxtHariS04 = New System.Windows.Forms.TextBox()
        Me.TxtHariS03 = New System.Windows.Forms.TextBox()
        Me.TxtHariS02 = New System.Windows.Forms.TextBox()
        Me.TxtHariS00 = New System.Windows.Forms.TextBox()
        Me.TxtHariS01 = New System.Windows.Forms.TextBox()
        Me.LblHariS01 = New System.Windows.Forms.Label()
        Me.LblHariS00 = New System.Windows.Forms.Label()
        Me.PicBoxHariS = New System.Windows.Forms.PictureBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GrpBoxStgB = New System.Windows.Forms.GroupBox()
        Me.GrpBoxStgBC = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtStg06 = New System.Windows.Forms.TextBox()
        Me.TxtStg05 = New System.Windows.Forms.TextBox()
        Me.GrpBoxStgBB = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtStg04 = New System.Windows.Forms.TextBox()
        Me.TxtStg03 = New System.Windows.Forms.TextBox()
        Me.GrpBoxStgBA = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtStg02 = New System.Windows.Forms.TextBox()
        Me.TxtStg01 = New System.Windows.Forms.TextBox()
        Me.GrpBoxStgA = New System.Windows.Forms.GroupBox()
        Me.BtnStgB = New System.Windows.Forms.Button()
        Me.BtnStgA = New System.Windows.Forms.Button()
        Me.StgGrid = New AEC_GRID()
        Me.Lbl_StgGrid = New System.Windows.Forms.Label()
        Me.GrpBoxStgAB = New System.Windows.Forms.GroupBox()
        Me.RBtnStgB = New System.Windows.Forms.RadioButton()
        Me.RBtnStgA = New System.Windows.Forms.RadioButton()
        Me.PicBoxStg = New System.Windows.Forms.PictureBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.PicBoxKkf = New System.Windows.Forms.PictureBox()
        Me.GrpBoxKkf = New System.Windows.Forms.GroupBox()
        Me.BtnKkfB = New System.Windows.Forms.Button()
        Me.BtnKkfA = New System.Windows.Forms.Button()
        Me.KkfGrid = New AEC_GRID()
        Me.GrpBoxKkfB = New System.Windows.Forms.GroupBox()
        Me.RBtnKkfB = New System.Windows.Forms.RadioButton()
        Me.RBtnKkfA = New System.Windows.Forms.RadioButton()
        Me.Lbl_KkfGrid = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GrpBoxHanti = New System.Windows.Forms.GroupBox()
        Me.GrpBoxHantiB = New System.Windows.Forms.GroupBox()
        Me.TxtHanti02 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtHanti01 = New System.Windows.Forms.TextBox()
        Me.GrpBoxHantiC = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RdBtnHanti02 = New System.Windows.Forms.RadioButton()
        Me.RdBtnHanti01 = New System.Windows.Forms.RadioButton()
        Me.GrpBoxHantiD = New System.Windows.Forms.GroupBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.PicBoxHanti = New System.Windows.Forms.PictureBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.GrpBoxKuiN = New System.Windows.Forms.GroupBox()
        Me.PicBoxKuiN = New System.Windows.Forms.PictureBox()
        Me.KuiNGrid = New AEC_GRID()
        Me.Lbl_KuiNGrid = New System.Windows.Forms.Label()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.GrpBoxKui = New System.Windows.Forms.GroupBox()
        Me.BtnKuiA_z = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.BtnKuiPic = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PicBoxKui = New System.Windows.Forms.PictureBox()
        Me.KuiAGrid = New AEC_GRID()
        Me.BtnKuiA_x = New System.Windows.Forms.Button()
        Me.Lbl_KuiAGrid = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtHariKkf02 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtHariKkf01 = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TabPageView = New System.Windows.Forms.TabPage()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.GlControl2 = New OpenTK.GLControl()
        Me.GlControl1 = New OpenTK.GLControl()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MnuTestDtSetA = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTestDtSetB = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTestDtSetC = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTestDtSetD = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTestDtSetE = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTestDtSetF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTestModelMake = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTestModelView = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage01.SuspendLayout()
        Me.TabPage02.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxKhn.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxKhnB.SuspendLayout()
        Me.GrpBoxKhnS.SuspendLayout()
        CType(Me.PicBoxKhn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GrpBoxHariL.SuspendLayout()
        Me.GrpBoxHariL02.SuspendLayout()
        Me.GrpBoxHariL01.SuspendLayout()
        CType(Me.HariLGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxHariL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GrpBoxHariB.SuspendLayout()
        Me.GrpBoxHariB02.SuspendLayout()
        Me.GrpBoxHariB01.SuspendLayout()
        CType(Me.HariBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxHariB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GrpBoxHariS.SuspendLayout()
        CType(Me.PicBoxHariS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GrpBoxStgB.SuspendLayout()
        Me.GrpBoxStgBC.SuspendLayout()
        Me.GrpBoxStgBB.SuspendLayout()
        Me.GrpBoxStgBA.SuspendLayout()
        Me.GrpBoxStgA.SuspendLayout()
        CType(Me.StgGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxStgAB.SuspendLayout()
        CType(Me.PicBoxStg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.PicBoxKkf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxKkf.SuspendLayout()
        CType(Me.KkfGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxKkfB.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GrpBoxHanti.SuspendLayout()
        Me.GrpBoxHantiB.SuspendLayout()
        Me.GrpBoxHantiC.SuspendLayout()
        Me.GrpBoxHantiD.SuspendLayout()
        CType(Me.PicBoxHanti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.GrpBoxKuiN.SuspendLayout()
        CType(Me.PicBoxKuiN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KuiNGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        Me.GrpBoxKui.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PicBoxKui, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KuiAGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageView.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.ModelOutputMenuItem, Me.HelpMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(944, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FNewMenuItem, Me.FOpenMenuItem, Me.FOpenASMenuItem, Me.ToolStripSeparator1, Me.FSaveMenuItem, Me.FSaveASMenuItem, Me.ToolStripSeparator2, Me.FRecentMenuItem1, Me.FRecentMenuItem2, Me.FRecentMenuItem3, Me.FRecentMenuItem4, Me.FRecentMenuItem5, Me.ToolStripSeparator3, Me.FExitMenuItem})
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.FileMenuItem.Text = "ファイル(&F)"
        '
        'FNewMenuItem
        '
        Me.FNewMenuItem.Name = "FNewMenuItem"
        Me.FNewMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.FNewMenuItem.Text = "新規(&N)"
        '
        'FOpenMenuItem
        '
        Me.FOpenMenuItem.Name = "FOpenMenuItem"
        Me.FOpenMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.FOpenMenuItem.Text = "開く(&O)"
        '
        'FOpenASMenuItem
        '
        Me.FOpenASMenuItem.Name = "FOpenASMenuItem"
        Me.FOpenASMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.FOpenASMenuItem.Text = "ASシステム出力ファイルを開く(&I)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(219, 6)
        '
        'FSaveMenuItem
        '
        Me.FSaveMenuItem.Name = "FSaveMenuItem"
        Me.FSaveMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.FSaveMenuItem.Text = "上書き保存(&S)"
        '
        'FSaveASMenuItem
        '
        Me.FSaveASMenuItem.Name = "FSaveASMenuItem"
        Me.FSaveASMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.FSaveASMenuItem.Text = "名前を付けて保存(&A)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(219, 6)
        '
        'FRecentMenuItem1
        '
        Me.FRecentMenuItem1.Name = "FRecentMenuItem1"
        Me.FRecentMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.FRecentMenuItem1.Text = "履歴1(&1)"
        '
        'FRecentMenuItem2
        '
        Me.FRecentMenuItem2.Name = "FRecentMenuItem2"
        Me.FRecentMenuItem2.Size = New System.Drawing.Size(222, 22)
        Me.FRecentMenuItem2.Text = "履歴2(&2)"
        '
        'FRecentMenuItem3
        '
        Me.FRecentMenuItem3.Name = "FRecentMenuItem3"
        Me.FRecentMenuItem3.Size = New System.Drawing.Size(222, 22)
        Me.FRecentMenuItem3.Text = "履歴3(&3)"
        '
        'FRecentMenuItem4
        '
        Me.FRecentMenuItem4.Name = "FRecentMenuItem4"
        Me.FRecentMenuItem4.Size = New System.Drawing.Size(222, 22)
        Me.FRecentMenuItem4.Text = "履歴4(&4)"
        '
        'FRecentMenuItem5
        '
        Me.FRecentMenuItem5.Name = "FRecentMenuItem5"
        Me.FRecentMenuItem5.Size = New System.Drawing.Size(222, 22)
        Me.FRecentMenuItem5.Text = "履歴5(&5)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(219, 6)
        '
        'FExitMenuItem
        '
        Me.FExitMenuItem.Name = "FExitMenuItem"
        Me.FExitMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.FExitMenuItem.Text = "終了(&X)"
        '
        'ModelOutputMenuItem
        '
        Me.ModelOutputMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IFCdataMenuItem})
        Me.ModelOutputMenuItem.Name = "ModelOutputMenuItem"
        Me.ModelOutputMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.ModelOutputMenuItem.Text = "モデル出力(&M)"
        '
        'IFCdataMenuItem
        '
        Me.IFCdataMenuItem.Name = "IFCdataMenuItem"
        Me.IFCdataMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.IFCdataMenuItem.Text = "IFCデータ(&I)"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HpManual2MenuItem, Me.HpFAQMenuItem, Me.ToolStripSeparator4, Me.HpVersionMenuItem, Me.ToolStripSeparator5, Me.HpUserPageMenuItem, Me.HpChangeLogMenuItem, Me.HpUpdateMenuItem, Me.HpUpdateChkMenuItem})
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.HelpMenuItem.Text = "ヘルプ(&H)"
        '
        'HpManual2MenuItem
        '
        Me.HpManual2MenuItem.Name = "HpManual2MenuItem"
        Me.HpManual2MenuItem.Size = New System.Drawing.Size(244, 22)
        Me.HpManual2MenuItem.Text = "操作説明書(&M)"
        '
        'HpFAQMenuItem
        '
        Me.HpFAQMenuItem.Name = "HpFAQMenuItem"
        Me.HpFAQMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.HpFAQMenuItem.Text = "よくあるご質問(&Q)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(241, 6)
        '
        'HpVersionMenuItem
        '
        Me.HpVersionMenuItem.Name = "HpVersionMenuItem"
        Me.HpVersionMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.HpVersionMenuItem.Text = "バージョン情報(&V)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(241, 6)
        '
        'HpUserPageMenuItem
        '
        Me.HpUserPageMenuItem.Name = "HpUserPageMenuItem"
        Me.HpUserPageMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.HpUserPageMenuItem.Text = "ライセンス認証ユーザーページ(&W)"
        '
        'HpChangeLogMenuItem
        '
        Me.HpChangeLogMenuItem.Name = "HpChangeLogMenuItem"
        Me.HpChangeLogMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.HpChangeLogMenuItem.Text = "更新履歴の確認(&R)"
        '
        'HpUpdateMenuItem
        '
        Me.HpUpdateMenuItem.Name = "HpUpdateMenuItem"
        Me.HpUpdateMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.HpUpdateMenuItem.Text = "最新バージョンの確認(&U)"
        '
        'HpUpdateChkMenuItem
        '
        Me.HpUpdateChkMenuItem.Name = "HpUpdateChkMenuItem"
        Me.HpUpdateChkMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.HpUpdateChkMenuItem.Text = "起動時に最新バージョンをチェック(&C)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage01)
        Me.TabControl1.Controls.Add(Me.TabPage02)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TabControl1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(212, 657)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage01
        '
        Me.TabPage01.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage01.Controls.Add(Me.TreeView1)
        Me.TabPage01.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage01.Location = New System.Drawing.Point(4, 25)
        Me.TabPage01.Name = "TabPage01"
        Me.TabPage01.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage01.Size = New System.Drawing.Size(204, 628)
        Me.TabPage01.TabIndex = 0
        Me.TabPage01.Text = "形状情報"
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.SystemColors.Window
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(3, 3)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1_1.Checked = True
        TreeNode1_1.Name = "基本条件"
        TreeNode1_1.Text = "基本条件"
        TreeNode1_2.Name = "法線平行方向梁"
        TreeNode1_2.Text = "法線平行方向梁"
        TreeNode1_3.Name = "法線直角方向梁"
        TreeNode1_3.Text = "法線直角方向梁"
        TreeNode1_4.Name = "小梁"
        TreeNode1_4.Text = "小梁"
        TreeNode1_5.Name = "接合部"
        TreeNode1_5.Text = "接合部"
        TreeNode1_6.Name = "拡幅部"
        TreeNode1_6.Text = "拡幅部"
        TreeNode1_7.Name = "ハンチ"
        TreeNode1_7.Text = "ハンチ"
        TreeNode1_8.Name = "杭本数"
        TreeNode1_8.Text = "杭本数"
        TreeNode1_9.Name = "杭諸元"
        TreeNode1_9.Text = "杭諸元"
        TreeNode1_10.Name = "その他"
        TreeNode1_10.Text = "その他"
        TreeNode1.Name = "RC横桟橋"
        TreeNode1.Text = "RC横桟橋"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.TreeView1.Size = New System.Drawing.Size(198, 622)
        Me.TreeView1.TabIndex = 0
        '
        'TabPage02
        '
        Me.TabPage02.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage02.Controls.Add(Me.TreeView2)
        Me.TabPage02.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage02.Location = New System.Drawing.Point(4, 25)
        Me.TabPage02.Name = "TabPage02"
        Me.TabPage02.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage02.Size = New System.Drawing.Size(204, 628)
        Me.TabPage02.TabIndex = 1
        Me.TabPage02.Text = "属性情報"
        '
        'TreeView2
        '
        Me.TreeView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView2.Location = New System.Drawing.Point(3, 3)
        Me.TreeView2.Name = "TreeView2"
        TreeNode2_1.Name = "構造"
        TreeNode2_1.Text = "構造：舗装"
        TreeNode2_2.Name = "構造"
        TreeNode2_2.Text = "構造：床版"
        TreeNode2_3.Name = "構造"
        TreeNode2_3.Text = "構造：渡版"
        TreeNode2_4.Name = "構造"
        TreeNode2_4.Text = "構造：梁"
        TreeNode2_5.Name = "施設区分"
        TreeNode2_5.Text = "施設区分：上部工"
        TreeNode2_6.Name = "施設区分"
        TreeNode2_6.Text = "施設区分：杭"
        TreeNode2_7.Name = "施設"
        TreeNode2_7.Text = "施設：RC横桟橋"
        TreeNode2_8.Name = "地理情報"
        TreeNode2_8.Text = "地理情報名"
        TreeNode2.Name = "プロジェクト"
        TreeNode2.Text = "プロジェクト名"
        Me.TreeView2.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.TreeView2.Size = New System.Drawing.Size(198, 622)
        Me.TreeView2.TabIndex = 0
        '
        'BtnModelView
        '
        Me.BtnModelView.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnModelView.Location = New System.Drawing.Point(419, 0)
        Me.BtnModelView.Name = "BtnModelView"
        Me.BtnModelView.Size = New System.Drawing.Size(146, 25)
        Me.BtnModelView.TabIndex = 3
        Me.BtnModelView.Text = "モデル表示"
        Me.BtnModelView.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Controls.Add(Me.TabPage9)
        Me.TabControl2.Controls.Add(Me.TabPage10)
        Me.TabControl2.Controls.Add(Me.TabPageView)
        Me.TabControl2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl2.ItemSize = New System.Drawing.Size(74, 21)
        Me.TabControl2.Location = New System.Drawing.Point(211, 24)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(733, 656)
        Me.TabControl2.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.GrpBoxKhn)
        Me.TabPage1.Controls.Add(Me.PicBoxKhn)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(725, 627)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 609)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 15)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "メッセージ"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrpBoxKhn
        '
        Me.GrpBoxKhn.Controls.Add(Me.GroupBox1)
        Me.GrpBoxKhn.Controls.Add(Me.GrpBoxKhnB)
        Me.GrpBoxKhn.Controls.Add(Me.LblKhn01)
        Me.GrpBoxKhn.Controls.Add(Me.LblKhn02)
        Me.GrpBoxKhn.Controls.Add(Me.LblKhn03)
        Me.GrpBoxKhn.Controls.Add(Me.LblKhn04)
        Me.GrpBoxKhn.Controls.Add(Me.LblKhn05)
        Me.GrpBoxKhn.Controls.Add(Me.LblKhn07)
        Me.GrpBoxKhn.Controls.Add(Me.TxtTnbGL)
        Me.GrpBoxKhn.Controls.Add(Me.LblKhn06)
        Me.GrpBoxKhn.Controls.Add(Me.TxtAllL)
        Me.GrpBoxKhn.Controls.Add(Me.TxtAllB)
        Me.GrpBoxKhn.Controls.Add(Me.TxtcntHariL)
        Me.GrpBoxKhn.Controls.Add(Me.TxtcntHariB)
        Me.GrpBoxKhn.Controls.Add(Me.TxtTnbKB)
        Me.GrpBoxKhn.Controls.Add(Me.TxtHosouT)
        Me.GrpBoxKhn.Location = New System.Drawing.Point(477, 12)
        Me.GrpBoxKhn.Name = "GrpBoxKhn"
        Me.GrpBoxKhn.Size = New System.Drawing.Size(242, 594)
        Me.GrpBoxKhn.TabIndex = 64
        Me.GrpBoxKhn.TabStop = False
        Me.GrpBoxKhn.Text = "基本条件"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtTobanTH)
        Me.GroupBox1.Controls.Add(Me.LblKhn08)
        Me.GroupBox1.Controls.Add(Me.LblKhn10)
        Me.GroupBox1.Controls.Add(Me.TxtTobanKB)
        Me.GroupBox1.Controls.Add(Me.TxtTobanT)
        Me.GroupBox1.Controls.Add(Me.LblKhn11)
        Me.GroupBox1.Controls.Add(Me.TxtTobanB)
        Me.GroupBox1.Controls.Add(Me.LblKhn09)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 456)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 125)
        Me.GroupBox1.TabIndex = 64
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "渡版"
        '
        'TxtTobanTH
        '
        Me.TxtTobanTH.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTobanTH.Location = New System.Drawing.Point(139, 69)
        Me.TxtTobanTH.Name = "TxtTobanTH"
        Me.TxtTobanTH.Size = New System.Drawing.Size(82, 22)
        Me.TxtTobanTH.TabIndex = 2
        '
        'LblKhn08
        '
        Me.LblKhn08.AutoSize = True
        Me.LblKhn08.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn08.Location = New System.Drawing.Point(20, 24)
        Me.LblKhn08.Name = "LblKhn08"
        Me.LblKhn08.Size = New System.Drawing.Size(73, 15)
        Me.LblKhn08.TabIndex = 40
        Me.LblKhn08.Text = "渡版厚(m)"
        '
        'LblKhn10
        '
        Me.LblKhn10.AutoSize = True
        Me.LblKhn10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn10.Location = New System.Drawing.Point(20, 72)
        Me.LblKhn10.Name = "LblKhn10"
        Me.LblKhn10.Size = New System.Drawing.Size(103, 15)
        Me.LblKhn10.TabIndex = 41
        Me.LblKhn10.Text = "渡版舗装厚(m)"
        '
        'TxtTobanKB
        '
        Me.TxtTobanKB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTobanKB.Location = New System.Drawing.Point(139, 93)
        Me.TxtTobanKB.Name = "TxtTobanKB"
        Me.TxtTobanKB.Size = New System.Drawing.Size(82, 22)
        Me.TxtTobanKB.TabIndex = 3
        '
        'TxtTobanT
        '
        Me.TxtTobanT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTobanT.Location = New System.Drawing.Point(139, 21)
        Me.TxtTobanT.Name = "TxtTobanT"
        Me.TxtTobanT.Size = New System.Drawing.Size(82, 22)
        Me.TxtTobanT.TabIndex = 0
        '
        'LblKhn11
        '
        Me.LblKhn11.AutoSize = True
        Me.LblKhn11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn11.Location = New System.Drawing.Point(20, 96)
        Me.LblKhn11.Name = "LblKhn11"
        Me.LblKhn11.Size = New System.Drawing.Size(85, 15)
        Me.LblKhn11.TabIndex = 57
        Me.LblKhn11.Text = "渡版勾配(%)"
        '
        'TxtTobanB
        '
        Me.TxtTobanB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTobanB.Location = New System.Drawing.Point(139, 45)
        Me.TxtTobanB.Name = "TxtTobanB"
        Me.TxtTobanB.Size = New System.Drawing.Size(82, 22)
        Me.TxtTobanB.TabIndex = 1
        '
        'LblKhn09
        '
        Me.LblKhn09.AutoSize = True
        Me.LblKhn09.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn09.Location = New System.Drawing.Point(20, 48)
        Me.LblKhn09.Name = "LblKhn09"
        Me.LblKhn09.Size = New System.Drawing.Size(73, 15)
        Me.LblKhn09.TabIndex = 56
        Me.LblKhn09.Text = "渡版幅(m)"
        '
        'GrpBoxKhnB
        '
        Me.GrpBoxKhnB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxKhnB.Controls.Add(Me.ChkBoxShoban)
        Me.GrpBoxKhnB.Controls.Add(Me.GrpBoxKhnS)
        Me.GrpBoxKhnB.Controls.Add(Me.LblKhn12)
        Me.GrpBoxKhnB.Controls.Add(Me.TxtShobanT)
        Me.GrpBoxKhnB.Location = New System.Drawing.Point(6, 207)
        Me.GrpBoxKhnB.Name = "GrpBoxKhnB"
        Me.GrpBoxKhnB.Size = New System.Drawing.Size(229, 237)
        Me.GrpBoxKhnB.TabIndex = 63
        Me.GrpBoxKhnB.TabStop = False
        Me.GrpBoxKhnB.Text = "床版"
        '
        'ChkBoxShoban
        '
        Me.ChkBoxShoban.AutoSize = True
        Me.ChkBoxShoban.Location = New System.Drawing.Point(22, 62)
        Me.ChkBoxShoban.Name = "ChkBoxShoban"
        Me.ChkBoxShoban.Size = New System.Drawing.Size(111, 19)
        Me.ChkBoxShoban.TabIndex = 1
        Me.ChkBoxShoban.Text = "厚さ詳細設定"
        Me.ChkBoxShoban.UseVisualStyleBackColor = True
        '
        'GrpBoxKhnS
        '
        Me.GrpBoxKhnS.Controls.Add(Me.Label12_06)
        Me.GrpBoxKhnS.Controls.Add(Me.Label12_05)
        Me.GrpBoxKhnS.Controls.Add(Me.Label12_02)
        Me.GrpBoxKhnS.Controls.Add(Me.TxtShobanT01)
        Me.GrpBoxKhnS.Controls.Add(Me.Label12_04)
        Me.GrpBoxKhnS.Controls.Add(Me.TxtShobanT05)
        Me.GrpBoxKhnS.Controls.Add(Me.TxtShobanT04)
        Me.GrpBoxKhnS.Controls.Add(Me.TxtShobanT03)
        Me.GrpBoxKhnS.Controls.Add(Me.TxtShobanT02)
        Me.GrpBoxKhnS.Controls.Add(Me.Label12_03)
        Me.GrpBoxKhnS.Enabled = False
        Me.GrpBoxKhnS.Location = New System.Drawing.Point(22, 87)
        Me.GrpBoxKhnS.Name = "GrpBoxKhnS"
        Me.GrpBoxKhnS.Size = New System.Drawing.Size(185, 144)
        Me.GrpBoxKhnS.TabIndex = 2
        Me.GrpBoxKhnS.TabStop = False
        Me.GrpBoxKhnS.Text = "詳細設定-床版厚(m)"
        '
        'Label12_06
        '
        Me.Label12_06.AutoSize = True
        Me.Label12_06.Location = New System.Drawing.Point(19, 119)
        Me.Label12_06.Name = "Label12_06"
        Me.Label12_06.Size = New System.Drawing.Size(37, 15)
        Me.Label12_06.TabIndex = 9
        Me.Label12_06.Text = "右側"
        '
        'Label12_05
        '
        Me.Label12_05.AutoSize = True
        Me.Label12_05.Location = New System.Drawing.Point(19, 95)
        Me.Label12_05.Name = "Label12_05"
        Me.Label12_05.Size = New System.Drawing.Size(37, 15)
        Me.Label12_05.TabIndex = 8
        Me.Label12_05.Text = "左側"
        '
        'Label12_02
        '
        Me.Label12_02.AutoSize = True
        Me.Label12_02.Location = New System.Drawing.Point(19, 23)
        Me.Label12_02.Name = "Label12_02"
        Me.Label12_02.Size = New System.Drawing.Size(37, 15)
        Me.Label12_02.TabIndex = 0
        Me.Label12_02.Text = "内部"
        '
        'TxtShobanT01
        '
        Me.TxtShobanT01.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtShobanT01.Location = New System.Drawing.Point(84, 20)
        Me.TxtShobanT01.Name = "TxtShobanT01"
        Me.TxtShobanT01.Size = New System.Drawing.Size(82, 22)
        Me.TxtShobanT01.TabIndex = 0
        '
        'Label12_04
        '
        Me.Label12_04.AutoSize = True
        Me.Label12_04.Location = New System.Drawing.Point(19, 71)
        Me.Label12_04.Name = "Label12_04"
        Me.Label12_04.Size = New System.Drawing.Size(37, 15)
        Me.Label12_04.TabIndex = 7
        Me.Label12_04.Text = "陸側"
        '
        'TxtShobanT05
        '
        Me.TxtShobanT05.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtShobanT05.Location = New System.Drawing.Point(84, 116)
        Me.TxtShobanT05.Name = "TxtShobanT05"
        Me.TxtShobanT05.Size = New System.Drawing.Size(82, 22)
        Me.TxtShobanT05.TabIndex = 4
        '
        'TxtShobanT04
        '
        Me.TxtShobanT04.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtShobanT04.Location = New System.Drawing.Point(84, 92)
        Me.TxtShobanT04.Name = "TxtShobanT04"
        Me.TxtShobanT04.Size = New System.Drawing.Size(82, 22)
        Me.TxtShobanT04.TabIndex = 3
        '
        'TxtShobanT03
        '
        Me.TxtShobanT03.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtShobanT03.Location = New System.Drawing.Point(84, 68)
        Me.TxtShobanT03.Name = "TxtShobanT03"
        Me.TxtShobanT03.Size = New System.Drawing.Size(82, 22)
        Me.TxtShobanT03.TabIndex = 2
        '
        'TxtShobanT02
        '
        Me.TxtShobanT02.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtShobanT02.Location = New System.Drawing.Point(84, 44)
        Me.TxtShobanT02.Name = "TxtShobanT02"
        Me.TxtShobanT02.Size = New System.Drawing.Size(82, 22)
        Me.TxtShobanT02.TabIndex = 1
        '
        'Label12_03
        '
        Me.Label12_03.AutoSize = True
        Me.Label12_03.Location = New System.Drawing.Point(19, 47)
        Me.Label12_03.Name = "Label12_03"
        Me.Label12_03.Size = New System.Drawing.Size(37, 15)
        Me.Label12_03.TabIndex = 0
        Me.Label12_03.Text = "海側"
        '
        'LblKhn12
        '
        Me.LblKhn12.AutoSize = True
        Me.LblKhn12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn12.Location = New System.Drawing.Point(19, 28)
        Me.LblKhn12.Name = "LblKhn12"
        Me.LblKhn12.Size = New System.Drawing.Size(73, 15)
        Me.LblKhn12.TabIndex = 62
        Me.LblKhn12.Text = "床版厚(m)"
        '
        'TxtShobanT
        '
        Me.TxtShobanT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtShobanT.Location = New System.Drawing.Point(138, 25)
        Me.TxtShobanT.Name = "TxtShobanT"
        Me.TxtShobanT.Size = New System.Drawing.Size(82, 22)
        Me.TxtShobanT.TabIndex = 0
        '
        'LblKhn01
        '
        Me.LblKhn01.AutoSize = True
        Me.LblKhn01.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn01.Location = New System.Drawing.Point(25, 36)
        Me.LblKhn01.Name = "LblKhn01"
        Me.LblKhn01.Size = New System.Drawing.Size(58, 15)
        Me.LblKhn01.TabIndex = 35
        Me.LblKhn01.Text = "延長(m)"
        '
        'LblKhn02
        '
        Me.LblKhn02.AutoSize = True
        Me.LblKhn02.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn02.Location = New System.Drawing.Point(25, 60)
        Me.LblKhn02.Name = "LblKhn02"
        Me.LblKhn02.Size = New System.Drawing.Size(43, 15)
        Me.LblKhn02.TabIndex = 36
        Me.LblKhn02.Text = "幅(m)"
        '
        'LblKhn03
        '
        Me.LblKhn03.AutoSize = True
        Me.LblKhn03.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn03.Location = New System.Drawing.Point(25, 84)
        Me.LblKhn03.Name = "LblKhn03"
        Me.LblKhn03.Size = New System.Drawing.Size(97, 15)
        Me.LblKhn03.TabIndex = 37
        Me.LblKhn03.Text = "法平方向梁数"
        '
        'LblKhn04
        '
        Me.LblKhn04.AutoSize = True
        Me.LblKhn04.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn04.Location = New System.Drawing.Point(25, 108)
        Me.LblKhn04.Name = "LblKhn04"
        Me.LblKhn04.Size = New System.Drawing.Size(97, 15)
        Me.LblKhn04.TabIndex = 38
        Me.LblKhn04.Text = "法直方向梁数"
        '
        'LblKhn05
        '
        Me.LblKhn05.AutoSize = True
        Me.LblKhn05.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn05.Location = New System.Drawing.Point(25, 132)
        Me.LblKhn05.Name = "LblKhn05"
        Me.LblKhn05.Size = New System.Drawing.Size(88, 15)
        Me.LblKhn05.TabIndex = 60
        Me.LblKhn05.Text = "天端標高(m)"
        '
        'LblKhn07
        '
        Me.LblKhn07.AutoSize = True
        Me.LblKhn07.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn07.Location = New System.Drawing.Point(25, 180)
        Me.LblKhn07.Name = "LblKhn07"
        Me.LblKhn07.Size = New System.Drawing.Size(73, 15)
        Me.LblKhn07.TabIndex = 39
        Me.LblKhn07.Text = "舗装厚(m)"
        '
        'TxtTnbGL
        '
        Me.TxtTnbGL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTnbGL.Location = New System.Drawing.Point(144, 129)
        Me.TxtTnbGL.Name = "TxtTnbGL"
        Me.TxtTnbGL.Size = New System.Drawing.Size(82, 22)
        Me.TxtTnbGL.TabIndex = 4
        '
        'LblKhn06
        '
        Me.LblKhn06.AutoSize = True
        Me.LblKhn06.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKhn06.Location = New System.Drawing.Point(25, 156)
        Me.LblKhn06.Name = "LblKhn06"
        Me.LblKhn06.Size = New System.Drawing.Size(85, 15)
        Me.LblKhn06.TabIndex = 42
        Me.LblKhn06.Text = "天端勾配(%)"
        '
        'TxtAllL
        '
        Me.TxtAllL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtAllL.Location = New System.Drawing.Point(144, 33)
        Me.TxtAllL.Name = "TxtAllL"
        Me.TxtAllL.Size = New System.Drawing.Size(82, 22)
        Me.TxtAllL.TabIndex = 0
        '
        'TxtAllB
        '
        Me.TxtAllB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtAllB.Location = New System.Drawing.Point(144, 57)
        Me.TxtAllB.Name = "TxtAllB"
        Me.TxtAllB.Size = New System.Drawing.Size(82, 22)
        Me.TxtAllB.TabIndex = 1
        '
        'TxtcntHariL
        '
        Me.TxtcntHariL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtcntHariL.Location = New System.Drawing.Point(144, 105)
        Me.TxtcntHariL.Name = "TxtcntHariL"
        Me.TxtcntHariL.Size = New System.Drawing.Size(82, 22)
        Me.TxtcntHariL.TabIndex = 3
        '
        'TxtcntHariB
        '
        Me.TxtcntHariB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtcntHariB.Location = New System.Drawing.Point(144, 81)
        Me.TxtcntHariB.Name = "TxtcntHariB"
        Me.TxtcntHariB.Size = New System.Drawing.Size(82, 22)
        Me.TxtcntHariB.TabIndex = 2
        '
        'TxtTnbKB
        '
        Me.TxtTnbKB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTnbKB.Location = New System.Drawing.Point(144, 153)
        Me.TxtTnbKB.Name = "TxtTnbKB"
        Me.TxtTnbKB.Size = New System.Drawing.Size(82, 22)
        Me.TxtTnbKB.TabIndex = 5
        '
        'TxtHosouT
        '
        Me.TxtHosouT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHosouT.Location = New System.Drawing.Point(144, 177)
        Me.TxtHosouT.Name = "TxtHosouT"
        Me.TxtHosouT.Size = New System.Drawing.Size(82, 22)
        Me.TxtHosouT.TabIndex = 6
        '
        'PicBoxKhn
        '
        Me.PicBoxKhn.BackColor = System.Drawing.Color.Black
        Me.PicBoxKhn.BackgroundImage = My.Resources.Resources._01KihonA
        Me.PicBoxKhn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxKhn.Location = New System.Drawing.Point(3, 4)
        Me.PicBoxKhn.Name = "PicBoxKhn"
        Me.PicBoxKhn.Size = New System.Drawing.Size(468, 602)
        Me.PicBoxKhn.TabIndex = 1
        Me.PicBoxKhn.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.LblHariLPic6)
        Me.TabPage2.Controls.Add(Me.LblHariLPic5)
        Me.TabPage2.Controls.Add(Me.LblHariLPic4)
        Me.TabPage2.Controls.Add(Me.LblHariLPic3)
        Me.TabPage2.Controls.Add(Me.LblHariLPic2)
        Me.TabPage2.Controls.Add(Me.LblHariLPic1)
        Me.TabPage2.Controls.Add(Me.GrpBoxHariL)
        Me.TabPage2.Controls.Add(Me.PicBoxHariL)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(725, 627)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        '
        'LblHariLPic6
        '
        Me.LblHariLPic6.AutoSize = True
        Me.LblHariLPic6.BackColor = System.Drawing.Color.Black
        Me.LblHariLPic6.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariLPic6.Location = New System.Drawing.Point(273, 12)
        Me.LblHariLPic6.Name = "LblHariLPic6"
        Me.LblHariLPic6.Size = New System.Drawing.Size(131, 15)
        Me.LblHariLPic6.TabIndex = 67
        Me.LblHariLPic6.Text = "上部工幅 20.000 m"
        '
        'LblHariLPic5
        '
        Me.LblHariLPic5.AutoSize = True
        Me.LblHariLPic5.BackColor = System.Drawing.Color.Black
        Me.LblHariLPic5.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariLPic5.Location = New System.Drawing.Point(129, 273)
        Me.LblHariLPic5.Name = "LblHariLPic5"
        Me.LblHariLPic5.Size = New System.Drawing.Size(151, 15)
        Me.LblHariLPic5.TabIndex = 66
        Me.LblHariLPic5.Text = "梁長さ(自動) 19.200 m"
        '
        'LblHariLPic4
        '
        Me.LblHariLPic4.AutoSize = True
        Me.LblHariLPic4.BackColor = System.Drawing.Color.Black
        Me.LblHariLPic4.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariLPic4.Location = New System.Drawing.Point(342, 243)
        Me.LblHariLPic4.Name = "LblHariLPic4"
        Me.LblHariLPic4.Size = New System.Drawing.Size(58, 45)
        Me.LblHariLPic4.TabIndex = 65
        Me.LblHariLPic4.Text = "右側" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小梁幅" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.400 m"
        '
        'LblHariLPic3
        '
        Me.LblHariLPic3.AutoSize = True
        Me.LblHariLPic3.BackColor = System.Drawing.Color.Black
        Me.LblHariLPic3.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariLPic3.Location = New System.Drawing.Point(9, 243)
        Me.LblHariLPic3.Name = "LblHariLPic3"
        Me.LblHariLPic3.Size = New System.Drawing.Size(58, 45)
        Me.LblHariLPic3.TabIndex = 64
        Me.LblHariLPic3.Text = "左側" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小梁幅" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.400 m"
        '
        'LblHariLPic2
        '
        Me.LblHariLPic2.AutoSize = True
        Me.LblHariLPic2.BackColor = System.Drawing.Color.Black
        Me.LblHariLPic2.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariLPic2.Location = New System.Drawing.Point(513, 209)
        Me.LblHariLPic2.Name = "LblHariLPic2"
        Me.LblHariLPic2.Size = New System.Drawing.Size(101, 15)
        Me.LblHariLPic2.TabIndex = 63
        Me.LblHariLPic2.Text = "延長 20.000 m"
        '
        'LblHariLPic1
        '
        Me.LblHariLPic1.AutoSize = True
        Me.LblHariLPic1.BackColor = System.Drawing.Color.Black
        Me.LblHariLPic1.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariLPic1.Location = New System.Drawing.Point(153, 209)
        Me.LblHariLPic1.Name = "LblHariLPic1"
        Me.LblHariLPic1.Size = New System.Drawing.Size(101, 15)
        Me.LblHariLPic1.TabIndex = 62
        Me.LblHariLPic1.Text = "延長 20.000 m"
        '
        'GrpBoxHariL
        '
        Me.GrpBoxHariL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxHariL.Controls.Add(Me.LblHariLP)
        Me.GrpBoxHariL.Controls.Add(Me.GrpBoxHariL02)
        Me.GrpBoxHariL.Controls.Add(Me.GrpBoxHariL01)
        Me.GrpBoxHariL.Controls.Add(Me.HariLGrid)
        Me.GrpBoxHariL.Controls.Add(Me.Lbl_HariLGrd)
        Me.GrpBoxHariL.Location = New System.Drawing.Point(6, 316)
        Me.GrpBoxHariL.Name = "GrpBoxHariL"
        Me.GrpBoxHariL.Size = New System.Drawing.Size(713, 305)
        Me.GrpBoxHariL.TabIndex = 61
        Me.GrpBoxHariL.TabStop = False
        Me.GrpBoxHariL.Text = "法線平行方向梁"
        '
        'LblHariLP
        '
        Me.LblHariLP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblHariLP.AutoSize = True
        Me.LblHariLP.Location = New System.Drawing.Point(557, 235)
        Me.LblHariLP.Name = "LblHariLP"
        Me.LblHariLP.Size = New System.Drawing.Size(137, 30)
        Me.LblHariLP.TabIndex = 64
        Me.LblHariLP.Text = "端部間隔" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(梁中心→陸側端部)"
        '
        'GrpBoxHariL02
        '
        Me.GrpBoxHariL02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxHariL02.Controls.Add(Me.ChkHariLlen)
        Me.GrpBoxHariL02.Location = New System.Drawing.Point(560, 142)
        Me.GrpBoxHariL02.Name = "GrpBoxHariL02"
        Me.GrpBoxHariL02.Size = New System.Drawing.Size(144, 75)
        Me.GrpBoxHariL02.TabIndex = 63
        Me.GrpBoxHariL02.TabStop = False
        Me.GrpBoxHariL02.Text = "梁長さ"
        '
        'ChkHariLlen
        '
        Me.ChkHariLlen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkHariLlen.AutoSize = True
        Me.ChkHariLlen.Location = New System.Drawing.Point(15, 32)
        Me.ChkHariLlen.Name = "ChkHariLlen"
        Me.ChkHariLlen.Size = New System.Drawing.Size(86, 19)
        Me.ChkHariLlen.TabIndex = 0
        Me.ChkHariLlen.Text = "直接入力"
        Me.ChkHariLlen.UseVisualStyleBackColor = True
        '
        'GrpBoxHariL01
        '
        Me.GrpBoxHariL01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxHariL01.Controls.Add(Me.RBtnHariLH02)
        Me.GrpBoxHariL01.Controls.Add(Me.RBtnHariLH01)
        Me.GrpBoxHariL01.Controls.Add(Me.TxtHariLH)
        Me.GrpBoxHariL01.Location = New System.Drawing.Point(560, 28)
        Me.GrpBoxHariL01.Name = "GrpBoxHariL01"
        Me.GrpBoxHariL01.Size = New System.Drawing.Size(144, 108)
        Me.GrpBoxHariL01.TabIndex = 62
        Me.GrpBoxHariL01.TabStop = False
        Me.GrpBoxHariL01.Text = "梁高さ(m)"
        '
        'RBtnHariLH02
        '
        Me.RBtnHariLH02.AutoSize = True
        Me.RBtnHariLH02.Location = New System.Drawing.Point(15, 76)
        Me.RBtnHariLH02.Name = "RBtnHariLH02"
        Me.RBtnHariLH02.Size = New System.Drawing.Size(97, 19)
        Me.RBtnHariLH02.TabIndex = 1
        Me.RBtnHariLH02.Text = "梁毎に設定"
        Me.RBtnHariLH02.UseVisualStyleBackColor = True
        '
        'RBtnHariLH01
        '
        Me.RBtnHariLH01.AutoSize = True
        Me.RBtnHariLH01.Checked = True
        Me.RBtnHariLH01.Location = New System.Drawing.Point(15, 22)
        Me.RBtnHariLH01.Name = "RBtnHariLH01"
        Me.RBtnHariLH01.Size = New System.Drawing.Size(80, 19)
        Me.RBtnHariLH01.TabIndex = 0
        Me.RBtnHariLH01.TabStop = True
        Me.RBtnHariLH01.Text = "高さ一定"
        Me.RBtnHariLH01.UseVisualStyleBackColor = True
        '
        'TxtHariLH
        '
        Me.TxtHariLH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtHariLH.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariLH.Location = New System.Drawing.Point(38, 44)
        Me.TxtHariLH.Name = "TxtHariLH"
        Me.TxtHariLH.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariLH.TabIndex = 2
        '
        'HariLGrid
        '
        Me.HariLGrid.AEC_Cell_Col_Flg = True
        Me.HariLGrid.AEC_Cell_EditFlg = True
        Me.HariLGrid.AEC_Cell_MAX_Value = 0.0R
        Me.HariLGrid.AEC_Cell_MIN_Value = 0.0R
        Me.HariLGrid.AEC_CellBackColorNotEdit = System.Drawing.Color.LightGray
        Me.HariLGrid.AEC_CellColorCheckOn = System.Drawing.Color.LightGreen
        Me.HariLGrid.AEC_CellForeColorNotEdit = System.Drawing.Color.Black
        Me.HariLGrid.AEC_CellPst_ReadOnlyFlg = False
        Me.HariLGrid.AEC_EnterFlg = False
        Me.HariLGrid.AEC_GridName = ""
        Me.HariLGrid.AEC_Gyo_CFlg = False
        Me.HariLGrid.AEC_Gyo_Nmax = 0
        Me.HariLGrid.AEC_HelpMsgCtl = Nothing
        Me.HariLGrid.AEC_HelpMsgFlag = False
        Me.HariLGrid.Aec_Img_Click_Flg = True
        Me.HariLGrid.AEC_Img_Enb_Change = 0
        Me.HariLGrid.AEC_KeyCmdDelFlg = False
        Me.HariLGrid.AEC_LeaveEv_Flg = 0
        Me.HariLGrid.AEC_LineMenuFlag = False
        Me.HariLGrid.AEC_LineNoFlag = False
        Me.HariLGrid.AEC_ReadOnly_Flg = False
        Me.HariLGrid.AEC_RowCount = 0
        Me.HariLGrid.AEC_SelectCellColor_Flg = False
        Me.HariLGrid.AEC_Txt_Enb_Change = 0
        Me.HariLGrid.AllowUserToAddRows = False
        Me.HariLGrid.AllowUserToDeleteRows = False
        Me.HariLGrid.AllowUserToResizeColumns = False
        Me.HariLGrid.AllowUserToResizeRows = False
        Me.HariLGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HariLGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.HariLGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.HariLGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.HariLGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.HariLGrid.Location = New System.Drawing.Point(20, 28)
        Me.HariLGrid.Name = "HariLGrid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.HariLGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.HariLGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HariLGrid.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.HariLGrid.RowTemplate.Height = 18
        Me.HariLGrid.ShowCellToolTips = False
        Me.HariLGrid.Size = New System.Drawing.Size(450, 239)
        Me.HariLGrid.StandardTab = True
        Me.HariLGrid.TabIndex = 0
        '
        'Lbl_HariLGrd
        '
        Me.Lbl_HariLGrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_HariLGrd.AutoSize = True
        Me.Lbl_HariLGrd.Location = New System.Drawing.Point(20, 277)
        Me.Lbl_HariLGrd.Name = "Lbl_HariLGrd"
        Me.Lbl_HariLGrd.Size = New System.Drawing.Size(62, 15)
        Me.Lbl_HariLGrd.TabIndex = 36
        Me.Lbl_HariLGrd.Text = "メッセージ"
        '
        'PicBoxHariL
        '
        Me.PicBoxHariL.BackColor = System.Drawing.Color.Black
        Me.PicBoxHariL.BackgroundImage = My.Resources.Resources._02HariL
        Me.PicBoxHariL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxHariL.InitialImage = Nothing
        Me.PicBoxHariL.Location = New System.Drawing.Point(4, 4)
        Me.PicBoxHariL.Name = "PicBoxHariL"
        Me.PicBoxHariL.Size = New System.Drawing.Size(717, 306)
        Me.PicBoxHariL.TabIndex = 2
        Me.PicBoxHariL.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.LblHariBPic6)
        Me.TabPage3.Controls.Add(Me.LblHariBPic5)
        Me.TabPage3.Controls.Add(Me.LblHariBPic4)
        Me.TabPage3.Controls.Add(Me.LblHariBPic3)
        Me.TabPage3.Controls.Add(Me.LblHariBPic2)
        Me.TabPage3.Controls.Add(Me.LblHariBPic1)
        Me.TabPage3.Controls.Add(Me.GrpBoxHariB)
        Me.TabPage3.Controls.Add(Me.PicBoxHariB)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(725, 627)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        '
        'LblHariBPic6
        '
        Me.LblHariBPic6.AutoSize = True
        Me.LblHariBPic6.BackColor = System.Drawing.Color.Black
        Me.LblHariBPic6.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariBPic6.Location = New System.Drawing.Point(539, 28)
        Me.LblHariBPic6.Name = "LblHariBPic6"
        Me.LblHariBPic6.Size = New System.Drawing.Size(101, 15)
        Me.LblHariBPic6.TabIndex = 72
        Me.LblHariBPic6.Text = "延長 20.000 m"
        '
        'LblHariBPic5
        '
        Me.LblHariBPic5.AutoSize = True
        Me.LblHariBPic5.BackColor = System.Drawing.Color.Black
        Me.LblHariBPic5.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariBPic5.Location = New System.Drawing.Point(129, 273)
        Me.LblHariBPic5.Name = "LblHariBPic5"
        Me.LblHariBPic5.Size = New System.Drawing.Size(151, 15)
        Me.LblHariBPic5.TabIndex = 71
        Me.LblHariBPic5.Text = "梁長さ(自動) 19.200 m"
        '
        'LblHariBPic4
        '
        Me.LblHariBPic4.AutoSize = True
        Me.LblHariBPic4.BackColor = System.Drawing.Color.Black
        Me.LblHariBPic4.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariBPic4.Location = New System.Drawing.Point(342, 243)
        Me.LblHariBPic4.Name = "LblHariBPic4"
        Me.LblHariBPic4.Size = New System.Drawing.Size(58, 45)
        Me.LblHariBPic4.TabIndex = 70
        Me.LblHariBPic4.Text = "陸側" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小梁幅" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.400 m"
        '
        'LblHariBPic3
        '
        Me.LblHariBPic3.AutoSize = True
        Me.LblHariBPic3.BackColor = System.Drawing.Color.Black
        Me.LblHariBPic3.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariBPic3.Location = New System.Drawing.Point(9, 243)
        Me.LblHariBPic3.Name = "LblHariBPic3"
        Me.LblHariBPic3.Size = New System.Drawing.Size(58, 45)
        Me.LblHariBPic3.TabIndex = 69
        Me.LblHariBPic3.Text = "海側" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小梁幅" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.400 m"
        '
        'LblHariBPic2
        '
        Me.LblHariBPic2.AutoSize = True
        Me.LblHariBPic2.BackColor = System.Drawing.Color.Black
        Me.LblHariBPic2.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariBPic2.Location = New System.Drawing.Point(501, 209)
        Me.LblHariBPic2.Name = "LblHariBPic2"
        Me.LblHariBPic2.Size = New System.Drawing.Size(131, 15)
        Me.LblHariBPic2.TabIndex = 68
        Me.LblHariBPic2.Text = "上部工幅 20.000 m"
        '
        'LblHariBPic1
        '
        Me.LblHariBPic1.AutoSize = True
        Me.LblHariBPic1.BackColor = System.Drawing.Color.Black
        Me.LblHariBPic1.ForeColor = System.Drawing.Color.Cyan
        Me.LblHariBPic1.Location = New System.Drawing.Point(144, 209)
        Me.LblHariBPic1.Name = "LblHariBPic1"
        Me.LblHariBPic1.Size = New System.Drawing.Size(131, 15)
        Me.LblHariBPic1.TabIndex = 67
        Me.LblHariBPic1.Text = "上部工幅 20.000 m"
        '
        'GrpBoxHariB
        '
        Me.GrpBoxHariB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxHariB.Controls.Add(Me.LblHariBP)
        Me.GrpBoxHariB.Controls.Add(Me.GrpBoxHariB02)
        Me.GrpBoxHariB.Controls.Add(Me.GrpBoxHariB01)
        Me.GrpBoxHariB.Controls.Add(Me.HariBGrid)
        Me.GrpBoxHariB.Controls.Add(Me.Lbl_HariBGrd)
        Me.GrpBoxHariB.Location = New System.Drawing.Point(6, 316)
        Me.GrpBoxHariB.Name = "GrpBoxHariB"
        Me.GrpBoxHariB.Size = New System.Drawing.Size(713, 305)
        Me.GrpBoxHariB.TabIndex = 39
        Me.GrpBoxHariB.TabStop = False
        Me.GrpBoxHariB.Text = "法線直角方向梁"
        '
        'LblHariBP
        '
        Me.LblHariBP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblHariBP.AutoSize = True
        Me.LblHariBP.Location = New System.Drawing.Point(557, 235)
        Me.LblHariBP.Name = "LblHariBP"
        Me.LblHariBP.Size = New System.Drawing.Size(137, 30)
        Me.LblHariBP.TabIndex = 66
        Me.LblHariBP.Text = "端部間隔" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(梁中心→右側端部)"
        '
        'GrpBoxHariB02
        '
        Me.GrpBoxHariB02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxHariB02.Controls.Add(Me.ChkHariBlen)
        Me.GrpBoxHariB02.Location = New System.Drawing.Point(560, 142)
        Me.GrpBoxHariB02.Name = "GrpBoxHariB02"
        Me.GrpBoxHariB02.Size = New System.Drawing.Size(144, 75)
        Me.GrpBoxHariB02.TabIndex = 65
        Me.GrpBoxHariB02.TabStop = False
        Me.GrpBoxHariB02.Text = "梁長さ"
        '
        'ChkHariBlen
        '
        Me.ChkHariBlen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkHariBlen.AutoSize = True
        Me.ChkHariBlen.Location = New System.Drawing.Point(15, 32)
        Me.ChkHariBlen.Name = "ChkHariBlen"
        Me.ChkHariBlen.Size = New System.Drawing.Size(86, 19)
        Me.ChkHariBlen.TabIndex = 0
        Me.ChkHariBlen.Text = "直接入力"
        Me.ChkHariBlen.UseVisualStyleBackColor = True
        '
        'GrpBoxHariB01
        '
        Me.GrpBoxHariB01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxHariB01.Controls.Add(Me.RBtnHariBH02)
        Me.GrpBoxHariB01.Controls.Add(Me.RBtnHariBH01)
        Me.GrpBoxHariB01.Controls.Add(Me.TxtHariBH)
        Me.GrpBoxHariB01.Location = New System.Drawing.Point(560, 28)
        Me.GrpBoxHariB01.Name = "GrpBoxHariB01"
        Me.GrpBoxHariB01.Size = New System.Drawing.Size(144, 108)
        Me.GrpBoxHariB01.TabIndex = 64
        Me.GrpBoxHariB01.TabStop = False
        Me.GrpBoxHariB01.Text = "梁高さ(m)"
        '
        'RBtnHariBH02
        '
        Me.RBtnHariBH02.AutoSize = True
        Me.RBtnHariBH02.Location = New System.Drawing.Point(15, 76)
        Me.RBtnHariBH02.Name = "RBtnHariBH02"
        Me.RBtnHariBH02.Size = New System.Drawing.Size(97, 19)
        Me.RBtnHariBH02.TabIndex = 1
        Me.RBtnHariBH02.TabStop = True
        Me.RBtnHariBH02.Text = "梁毎に設定"
        Me.RBtnHariBH02.UseVisualStyleBackColor = True
        '
        'RBtnHariBH01
        '
        Me.RBtnHariBH01.AutoSize = True
        Me.RBtnHariBH01.Location = New System.Drawing.Point(15, 22)
        Me.RBtnHariBH01.Name = "RBtnHariBH01"
        Me.RBtnHariBH01.Size = New System.Drawing.Size(80, 19)
        Me.RBtnHariBH01.TabIndex = 0
        Me.RBtnHariBH01.TabStop = True
        Me.RBtnHariBH01.Text = "高さ一定"
        Me.RBtnHariBH01.UseVisualStyleBackColor = True
        '
        'TxtHariBH
        '
        Me.TxtHariBH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtHariBH.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariBH.Location = New System.Drawing.Point(38, 44)
        Me.TxtHariBH.Name = "TxtHariBH"
        Me.TxtHariBH.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariBH.TabIndex = 2
        '
        'HariBGrid
        '
        Me.HariBGrid.AEC_Cell_Col_Flg = True
        Me.HariBGrid.AEC_Cell_EditFlg = True
        Me.HariBGrid.AEC_Cell_MAX_Value = 0.0R
        Me.HariBGrid.AEC_Cell_MIN_Value = 0.0R
        Me.HariBGrid.AEC_CellBackColorNotEdit = System.Drawing.Color.LightGray
        Me.HariBGrid.AEC_CellColorCheckOn = System.Drawing.Color.LightGreen
        Me.HariBGrid.AEC_CellForeColorNotEdit = System.Drawing.Color.Black
        Me.HariBGrid.AEC_CellPst_ReadOnlyFlg = False
        Me.HariBGrid.AEC_EnterFlg = False
        Me.HariBGrid.AEC_GridName = ""
        Me.HariBGrid.AEC_Gyo_CFlg = False
        Me.HariBGrid.AEC_Gyo_Nmax = 0
        Me.HariBGrid.AEC_HelpMsgCtl = Nothing
        Me.HariBGrid.AEC_HelpMsgFlag = False
        Me.HariBGrid.Aec_Img_Click_Flg = True
        Me.HariBGrid.AEC_Img_Enb_Change = 0
        Me.HariBGrid.AEC_KeyCmdDelFlg = False
        Me.HariBGrid.AEC_LeaveEv_Flg = 0
        Me.HariBGrid.AEC_LineMenuFlag = False
        Me.HariBGrid.AEC_LineNoFlag = False
        Me.HariBGrid.AEC_ReadOnly_Flg = False
        Me.HariBGrid.AEC_RowCount = 0
        Me.HariBGrid.AEC_SelectCellColor_Flg = False
        Me.HariBGrid.AEC_Txt_Enb_Change = 0
        Me.HariBGrid.AllowUserToAddRows = False
        Me.HariBGrid.AllowUserToDeleteRows = False
        Me.HariBGrid.AllowUserToResizeColumns = False
        Me.HariBGrid.AllowUserToResizeRows = False
        Me.HariBGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HariBGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.HariBGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.HariBGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.HariBGrid.DefaultCellStyle = DataGridViewCellStyle6
        Me.HariBGrid.Location = New System.Drawing.Point(20, 28)
        Me.HariBGrid.Name = "HariBGrid"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.HariBGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.HariBGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HariBGrid.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.HariBGrid.RowTemplate.Height = 18
        Me.HariBGrid.ShowCellToolTips = False
        Me.HariBGrid.Size = New System.Drawing.Size(450, 239)
        Me.HariBGrid.TabIndex = 0
        '
        'Lbl_HariBGrd
        '
        Me.Lbl_HariBGrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_HariBGrd.AutoSize = True
        Me.Lbl_HariBGrd.Location = New System.Drawing.Point(20, 277)
        Me.Lbl_HariBGrd.Name = "Lbl_HariBGrd"
        Me.Lbl_HariBGrd.Size = New System.Drawing.Size(62, 15)
        Me.Lbl_HariBGrd.TabIndex = 38
        Me.Lbl_HariBGrd.Text = "メッセージ"
        '
        'PicBoxHariB
        '
        Me.PicBoxHariB.BackColor = System.Drawing.Color.Black
        Me.PicBoxHariB.BackgroundImage = My.Resources.Resources._03HariB
        Me.PicBoxHariB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxHariB.Location = New System.Drawing.Point(4, 4)
        Me.PicBoxHariB.Name = "PicBoxHariB"
        Me.PicBoxHariB.Size = New System.Drawing.Size(717, 306)
        Me.PicBoxHariB.TabIndex = 3
        Me.PicBoxHariB.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.GrpBoxHariS)
        Me.TabPage4.Controls.Add(Me.PicBoxHariS)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(725, 627)
        Me.TabPage4.TabIndex = 6
        Me.TabPage4.Text = "TabPage4"
        '
        'GrpBoxHariS
        '
        Me.GrpBoxHariS.Controls.Add(Me.Label12)
        Me.GrpBoxHariS.Controls.Add(Me.LblHariS05)
        Me.GrpBoxHariS.Controls.Add(Me.LblHariS04)
        Me.GrpBoxHariS.Controls.Add(Me.LblHariS03)
        Me.GrpBoxHariS.Controls.Add(Me.LblHariS02)
        Me.GrpBoxHariS.Controls.Add(Me.TxtHariS07)
        Me.GrpBoxHariS.Controls.Add(Me.TxtHariS06)
        Me.GrpBoxHariS.Controls.Add(Me.TxtHariS05)
        Me.GrpBoxHariS.Controls.Add(Me.TxtHariS04)
        Me.GrpBoxHariS.Controls.Add(Me.TxtHariS03)
        Me.GrpBoxHariS.Controls.Add(Me.TxtHariS02)
        Me.GrpBoxHariS.Controls.Add(Me.TxtHariS00)
        Me.GrpBoxHariS.Controls.Add(Me.TxtHariS01)
        Me.GrpBoxHariS.Controls.Add(Me.LblHariS01)
        Me.GrpBoxHariS.Controls.Add(Me.LblHariS00)
        Me.GrpBoxHariS.Location = New System.Drawing.Point(6, 316)
        Me.GrpBoxHariS.Name = "GrpBoxHariS"
        Me.GrpBoxHariS.Size = New System.Drawing.Size(713, 306)
        Me.GrpBoxHariS.TabIndex = 5
        Me.GrpBoxHariS.TabStop = False
        Me.GrpBoxHariS.Text = "小梁"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(64, 175)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(200, 15)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "※各小梁断面の幅、高さを設定"
        '
        'LblHariS05
        '
        Me.LblHariS05.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblHariS05.AutoSize = True
        Me.LblHariS05.Location = New System.Drawing.Point(216, 35)
        Me.LblHariS05.Name = "LblHariS05"
        Me.LblHariS05.Size = New System.Drawing.Size(53, 15)
        Me.LblHariS05.TabIndex = 60
        Me.LblHariS05.Text = "高さ(m)"
        '
        'LblHariS04
        '
        Me.LblHariS04.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblHariS04.AutoSize = True
        Me.LblHariS04.Location = New System.Drawing.Point(135, 35)
        Me.LblHariS04.Name = "LblHariS04"
        Me.LblHariS04.Size = New System.Drawing.Size(43, 15)
        Me.LblHariS04.TabIndex = 59
        Me.LblHariS04.Text = "幅(m)"
        '
        'LblHariS03
        '
        Me.LblHariS03.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblHariS03.AutoSize = True
        Me.LblHariS03.Location = New System.Drawing.Point(51, 128)
        Me.LblHariS03.Name = "LblHariS03"
        Me.LblHariS03.Size = New System.Drawing.Size(37, 15)
        Me.LblHariS03.TabIndex = 58
        Me.LblHariS03.Text = "右側"
        '
        'LblHariS02
        '
        Me.LblHariS02.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblHariS02.AutoSize = True
        Me.LblHariS02.Location = New System.Drawing.Point(51, 104)
        Me.LblHariS02.Name = "LblHariS02"
        Me.LblHariS02.Size = New System.Drawing.Size(37, 15)
        Me.LblHariS02.TabIndex = 57
        Me.LblHariS02.Text = "左側"
        '
        'TxtHariS07
        '
        Me.TxtHariS07.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtHariS07.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariS07.Location = New System.Drawing.Point(202, 125)
        Me.TxtHariS07.Name = "TxtHariS07"
        Me.TxtHariS07.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariS07.TabIndex = 7
        '
        'TxtHariS06
        '
        Me.TxtHariS06.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtHariS06.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariS06.Location = New System.Drawing.Point(114, 125)
        Me.TxtHariS06.Name = "TxtHariS06"
        Me.TxtHariS06.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariS06.TabIndex = 6
        '
        'TxtHariS05
        '
        Me.TxtHariS05.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtHariS05.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariS05.Location = New System.Drawing.Point(202, 101)
        Me.TxtHariS05.Name = "TxtHariS05"
        Me.TxtHariS05.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariS05.TabIndex = 5
        '
        'TxtHariS04
        '
        Me.TxtHariS04.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtHariS04.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariS04.Location = New System.Drawing.Point(114, 101)
        Me.TxtHariS04.Name = "TxtHariS04"
        Me.TxtHariS04.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariS04.TabIndex = 4
        '
        'TxtHariS03
        '
        Me.TxtHariS03.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtHariS03.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariS03.Location = New System.Drawing.Point(202, 77)
        Me.TxtHariS03.Name = "TxtHariS03"
        Me.TxtHariS03.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariS03.TabIndex = 3
        '
        'TxtHariS02
        '
        Me.TxtHariS02.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtHariS02.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariS02.Location = New System.Drawing.Point(114, 77)
        Me.TxtHariS02.Name = "TxtHariS02"
        Me.TxtHariS02.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariS02.TabIndex = 2
        '
        'TxtHariS00
        '
        Me.TxtHariS00.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtHariS00.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariS00.Location = New System.Drawing.Point(114, 53)
        Me.TxtHariS00.Name = "TxtHariS00"
        Me.TxtHariS00.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariS00.TabIndex = 0
        '
        'TxtHariS01
        '
        Me.TxtHariS01.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtHariS01.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariS01.Location = New System.Drawing.Point(202, 53)
        Me.TxtHariS01.Name = "TxtHariS01"
        Me.TxtHariS01.Size = New System.Drawing.Size(82, 22)
        Me.TxtHariS01.TabIndex = 1
        '
        'LblHariS01
        '
        Me.LblHariS01.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblHariS01.AutoSize = True
        Me.LblHariS01.Location = New System.Drawing.Point(51, 80)
        Me.LblHariS01.Name = "LblHariS01"
        Me.LblHariS01.Size = New System.Drawing.Size(37, 15)
        Me.LblHariS01.TabIndex = 48
        Me.LblHariS01.Text = "陸側"
        '
        'LblHariS00
        '
        Me.LblHariS00.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblHariS00.AutoSize = True
        Me.LblHariS00.Location = New System.Drawing.Point(51, 56)
        Me.LblHariS00.Name = "LblHariS00"
        Me.LblHariS00.Size = New System.Drawing.Size(37, 15)
        Me.LblHariS00.TabIndex = 47
        Me.LblHariS00.Text = "海側"
        '
        'PicBoxHariS
        '
        Me.PicBoxHariS.BackColor = System.Drawing.Color.Black
        Me.PicBoxHariS.BackgroundImage = My.Resources.Resources._04HariS
        Me.PicBoxHariS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxHariS.Location = New System.Drawing.Point(4, 4)
        Me.PicBoxHariS.Name = "PicBoxHariS"
        Me.PicBoxHariS.Size = New System.Drawing.Size(717, 306)
        Me.PicBoxHariS.TabIndex = 4
        Me.PicBoxHariS.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.GrpBoxStgB)
        Me.TabPage5.Controls.Add(Me.GrpBoxStgA)
        Me.TabPage5.Controls.Add(Me.PicBoxStg)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(725, 627)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "TabPage5"
        '
        'GrpBoxStgB
        '
        Me.GrpBoxStgB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxStgB.Controls.Add(Me.GrpBoxStgBC)
        Me.GrpBoxStgB.Controls.Add(Me.GrpBoxStgBB)
        Me.GrpBoxStgB.Controls.Add(Me.GrpBoxStgBA)
        Me.GrpBoxStgB.Location = New System.Drawing.Point(541, 316)
        Me.GrpBoxStgB.Name = "GrpBoxStgB"
        Me.GrpBoxStgB.Size = New System.Drawing.Size(180, 305)
        Me.GrpBoxStgB.TabIndex = 42
        Me.GrpBoxStgB.TabStop = False
        Me.GrpBoxStgB.Text = "接合部（その他）(m)"
        '
        'GrpBoxStgBC
        '
        Me.GrpBoxStgBC.Controls.Add(Me.Label7)
        Me.GrpBoxStgBC.Controls.Add(Me.Label6)
        Me.GrpBoxStgBC.Controls.Add(Me.TxtStg06)
        Me.GrpBoxStgBC.Controls.Add(Me.TxtStg05)
        Me.GrpBoxStgBC.Location = New System.Drawing.Point(7, 212)
        Me.GrpBoxStgBC.Name = "GrpBoxStgBC"
        Me.GrpBoxStgBC.Size = New System.Drawing.Size(166, 81)
        Me.GrpBoxStgBC.TabIndex = 44
        Me.GrpBoxStgBC.TabStop = False
        Me.GrpBoxStgBC.Text = "小梁と小梁"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 15)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "法平方向"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 15)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "法直方向"
        '
        'TxtStg06
        '
        Me.TxtStg06.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtStg06.Location = New System.Drawing.Point(96, 45)
        Me.TxtStg06.Name = "TxtStg06"
        Me.TxtStg06.Size = New System.Drawing.Size(62, 22)
        Me.TxtStg06.TabIndex = 3
        '
        'TxtStg05
        '
        Me.TxtStg05.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtStg05.Location = New System.Drawing.Point(96, 21)
        Me.TxtStg05.Name = "TxtStg05"
        Me.TxtStg05.Size = New System.Drawing.Size(62, 22)
        Me.TxtStg05.TabIndex = 2
        '
        'GrpBoxStgBB
        '
        Me.GrpBoxStgBB.Controls.Add(Me.Label5)
        Me.GrpBoxStgBB.Controls.Add(Me.Label4)
        Me.GrpBoxStgBB.Controls.Add(Me.TxtStg04)
        Me.GrpBoxStgBB.Controls.Add(Me.TxtStg03)
        Me.GrpBoxStgBB.Location = New System.Drawing.Point(7, 120)
        Me.GrpBoxStgBB.Name = "GrpBoxStgBB"
        Me.GrpBoxStgBB.Size = New System.Drawing.Size(166, 81)
        Me.GrpBoxStgBB.TabIndex = 43
        Me.GrpBoxStgBB.TabStop = False
        Me.GrpBoxStgBB.Text = "法線直角方向梁と小梁"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 15)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "法平方向"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 15)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "法直方向"
        '
        'TxtStg04
        '
        Me.TxtStg04.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtStg04.Location = New System.Drawing.Point(96, 45)
        Me.TxtStg04.Name = "TxtStg04"
        Me.TxtStg04.Size = New System.Drawing.Size(62, 22)
        Me.TxtStg04.TabIndex = 2
        '
        'TxtStg03
        '
        Me.TxtStg03.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtStg03.Location = New System.Drawing.Point(96, 21)
        Me.TxtStg03.Name = "TxtStg03"
        Me.TxtStg03.Size = New System.Drawing.Size(62, 22)
        Me.TxtStg03.TabIndex = 1
        '
        'GrpBoxStgBA
        '
        Me.GrpBoxStgBA.Controls.Add(Me.Label3)
        Me.GrpBoxStgBA.Controls.Add(Me.Label1)
        Me.GrpBoxStgBA.Controls.Add(Me.TxtStg02)
        Me.GrpBoxStgBA.Controls.Add(Me.TxtStg01)
        Me.GrpBoxStgBA.Location = New System.Drawing.Point(7, 26)
        Me.GrpBoxStgBA.Name = "GrpBoxStgBA"
        Me.GrpBoxStgBA.Size = New System.Drawing.Size(166, 81)
        Me.GrpBoxStgBA.TabIndex = 42
        Me.GrpBoxStgBA.TabStop = False
        Me.GrpBoxStgBA.Text = "法線平行方向梁と小梁"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "法平方向"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "法直方向"
        '
        'TxtStg02
        '
        Me.TxtStg02.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtStg02.Location = New System.Drawing.Point(96, 45)
        Me.TxtStg02.Name = "TxtStg02"
        Me.TxtStg02.Size = New System.Drawing.Size(62, 22)
        Me.TxtStg02.TabIndex = 1
        '
        'TxtStg01
        '
        Me.TxtStg01.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtStg01.Location = New System.Drawing.Point(96, 21)
        Me.TxtStg01.Name = "TxtStg01"
        Me.TxtStg01.Size = New System.Drawing.Size(62, 22)
        Me.TxtStg01.TabIndex = 0
        '
        'GrpBoxStgA
        '
        Me.GrpBoxStgA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxStgA.Controls.Add(Me.BtnStgB)
        Me.GrpBoxStgA.Controls.Add(Me.BtnStgA)
        Me.GrpBoxStgA.Controls.Add(Me.StgGrid)
        Me.GrpBoxStgA.Controls.Add(Me.Lbl_StgGrid)
        Me.GrpBoxStgA.Controls.Add(Me.GrpBoxStgAB)
        Me.GrpBoxStgA.Location = New System.Drawing.Point(6, 316)
        Me.GrpBoxStgA.Name = "GrpBoxStgA"
        Me.GrpBoxStgA.Size = New System.Drawing.Size(529, 303)
        Me.GrpBoxStgA.TabIndex = 41
        Me.GrpBoxStgA.TabStop = False
        Me.GrpBoxStgA.Text = "接合部（法線平行方向梁と法線直角方向梁）"
        '
        'BtnStgB
        '
        Me.BtnStgB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnStgB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnStgB.Location = New System.Drawing.Point(405, 191)
        Me.BtnStgB.Name = "BtnStgB"
        Me.BtnStgB.Size = New System.Drawing.Size(118, 74)
        Me.BtnStgB.TabIndex = 3
        Me.BtnStgB.Text = "A1を全てにコピー"
        Me.BtnStgB.UseVisualStyleBackColor = True
        '
        'BtnStgA
        '
        Me.BtnStgA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnStgA.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnStgA.Location = New System.Drawing.Point(404, 111)
        Me.BtnStgA.Name = "BtnStgA"
        Me.BtnStgA.Size = New System.Drawing.Size(118, 74)
        Me.BtnStgA.TabIndex = 2
        Me.BtnStgA.Text = "法平方向へコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A1→A2,A3,A4･･" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B1→B2,B3,B4･･" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C1→C2,C3,C4･･" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ":"
        Me.BtnStgA.UseVisualStyleBackColor = True
        '
        'StgGrid
        '
        Me.StgGrid.AEC_Cell_Col_Flg = True
        Me.StgGrid.AEC_Cell_EditFlg = True
        Me.StgGrid.AEC_Cell_MAX_Value = 0.0R
        Me.StgGrid.AEC_Cell_MIN_Value = 0.0R
        Me.StgGrid.AEC_CellBackColorNotEdit = System.Drawing.Color.LightGray
        Me.StgGrid.AEC_CellColorCheckOn = System.Drawing.Color.LightGreen
        Me.StgGrid.AEC_CellForeColorNotEdit = System.Drawing.Color.Black
        Me.StgGrid.AEC_CellPst_ReadOnlyFlg = False
        Me.StgGrid.AEC_EnterFlg = False
        Me.StgGrid.AEC_GridName = ""
        Me.StgGrid.AEC_Gyo_CFlg = False
        Me.StgGrid.AEC_Gyo_Nmax = 0
        Me.StgGrid.AEC_HelpMsgCtl = Nothing
        Me.StgGrid.AEC_HelpMsgFlag = False
        Me.StgGrid.Aec_Img_Click_Flg = True
        Me.StgGrid.AEC_Img_Enb_Change = 0
        Me.StgGrid.AEC_KeyCmdDelFlg = False
        Me.StgGrid.AEC_LeaveEv_Flg = 0
        Me.StgGrid.AEC_LineMenuFlag = False
        Me.StgGrid.AEC_LineNoFlag = False
        Me.StgGrid.AEC_ReadOnly_Flg = False
        Me.StgGrid.AEC_RowCount = 0
        Me.StgGrid.AEC_SelectCellColor_Flg = False
        Me.StgGrid.AEC_Txt_Enb_Change = 0
        Me.StgGrid.AllowUserToAddRows = False
        Me.StgGrid.AllowUserToDeleteRows = False
        Me.StgGrid.AllowUserToResizeColumns = False
        Me.StgGrid.AllowUserToResizeRows = False
        Me.StgGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StgGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.StgGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.StgGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StgGrid.DefaultCellStyle = DataGridViewCellStyle10
        Me.StgGrid.Location = New System.Drawing.Point(20, 28)
        Me.StgGrid.Name = "StgGrid"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.StgGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.StgGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StgGrid.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.StgGrid.RowTemplate.Height = 18
        Me.StgGrid.ShowCellToolTips = False
        Me.StgGrid.Size = New System.Drawing.Size(376, 239)
        Me.StgGrid.TabIndex = 0
        '
        'Lbl_StgGrid
        '
        Me.Lbl_StgGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_StgGrid.AutoSize = True
        Me.Lbl_StgGrid.Location = New System.Drawing.Point(20, 277)
        Me.Lbl_StgGrid.Name = "Lbl_StgGrid"
        Me.Lbl_StgGrid.Size = New System.Drawing.Size(62, 15)
        Me.Lbl_StgGrid.TabIndex = 40
        Me.Lbl_StgGrid.Text = "メッセージ"
        '
        'GrpBoxStgAB
        '
        Me.GrpBoxStgAB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxStgAB.Controls.Add(Me.RBtnStgB)
        Me.GrpBoxStgAB.Controls.Add(Me.RBtnStgA)
        Me.GrpBoxStgAB.Location = New System.Drawing.Point(404, 21)
        Me.GrpBoxStgAB.Name = "GrpBoxStgAB"
        Me.GrpBoxStgAB.Size = New System.Drawing.Size(118, 77)
        Me.GrpBoxStgAB.TabIndex = 1
        Me.GrpBoxStgAB.TabStop = False
        Me.GrpBoxStgAB.Text = "設定方法"
        '
        'RBtnStgB
        '
        Me.RBtnStgB.AutoSize = True
        Me.RBtnStgB.Location = New System.Drawing.Point(15, 48)
        Me.RBtnStgB.Name = "RBtnStgB"
        Me.RBtnStgB.Size = New System.Drawing.Size(100, 19)
        Me.RBtnStgB.TabIndex = 1
        Me.RBtnStgB.Text = "法直×法平"
        Me.RBtnStgB.UseVisualStyleBackColor = True
        '
        'RBtnStgA
        '
        Me.RBtnStgA.AutoSize = True
        Me.RBtnStgA.Checked = True
        Me.RBtnStgA.Location = New System.Drawing.Point(15, 22)
        Me.RBtnStgA.Name = "RBtnStgA"
        Me.RBtnStgA.Size = New System.Drawing.Size(70, 19)
        Me.RBtnStgA.TabIndex = 0
        Me.RBtnStgA.TabStop = True
        Me.RBtnStgA.Text = "法直毎"
        Me.RBtnStgA.UseVisualStyleBackColor = True
        '
        'PicBoxStg
        '
        Me.PicBoxStg.BackColor = System.Drawing.Color.Black
        Me.PicBoxStg.BackgroundImage = My.Resources.Resources._05Stg
        Me.PicBoxStg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxStg.Location = New System.Drawing.Point(4, 4)
        Me.PicBoxStg.Name = "PicBoxStg"
        Me.PicBoxStg.Size = New System.Drawing.Size(717, 306)
        Me.PicBoxStg.TabIndex = 4
        Me.PicBoxStg.TabStop = False
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.PicBoxKkf)
        Me.TabPage6.Controls.Add(Me.GrpBoxKkf)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(725, 627)
        Me.TabPage6.TabIndex = 4
        Me.TabPage6.Text = "TabPage6"
        '
        'PicBoxKkf
        '
        Me.PicBoxKkf.BackColor = System.Drawing.Color.Black
        Me.PicBoxKkf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxKkf.Location = New System.Drawing.Point(4, 4)
        Me.PicBoxKkf.Name = "PicBoxKkf"
        Me.PicBoxKkf.Size = New System.Drawing.Size(717, 306)
        Me.PicBoxKkf.TabIndex = 46
        Me.PicBoxKkf.TabStop = False
        '
        'GrpBoxKkf
        '
        Me.GrpBoxKkf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxKkf.Controls.Add(Me.BtnKkfB)
        Me.GrpBoxKkf.Controls.Add(Me.BtnKkfA)
        Me.GrpBoxKkf.Controls.Add(Me.KkfGrid)
        Me.GrpBoxKkf.Controls.Add(Me.GrpBoxKkfB)
        Me.GrpBoxKkf.Controls.Add(Me.Lbl_KkfGrid)
        Me.GrpBoxKkf.Location = New System.Drawing.Point(6, 316)
        Me.GrpBoxKkf.Name = "GrpBoxKkf"
        Me.GrpBoxKkf.Size = New System.Drawing.Size(713, 304)
        Me.GrpBoxKkf.TabIndex = 45
        Me.GrpBoxKkf.TabStop = False
        Me.GrpBoxKkf.Text = "拡幅部"
        '
        'BtnKkfB
        '
        Me.BtnKkfB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnKkfB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnKkfB.Location = New System.Drawing.Point(568, 194)
        Me.BtnKkfB.Name = "BtnKkfB"
        Me.BtnKkfB.Size = New System.Drawing.Size(118, 74)
        Me.BtnKkfB.TabIndex = 46
        Me.BtnKkfB.Text = "A1を全てにコピー"
        Me.BtnKkfB.UseVisualStyleBackColor = True
        '
        'BtnKkfA
        '
        Me.BtnKkfA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnKkfA.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnKkfA.Location = New System.Drawing.Point(568, 113)
        Me.BtnKkfA.Name = "BtnKkfA"
        Me.BtnKkfA.Size = New System.Drawing.Size(118, 74)
        Me.BtnKkfA.TabIndex = 45
        Me.BtnKkfA.Text = "法平方向へコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A1→A2,A3,A4･･" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B1→B2,B3,B4･･" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C1→C2,C3,C4･･" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ":"
        Me.BtnKkfA.UseVisualStyleBackColor = True
        '
        'KkfGrid
        '
        Me.KkfGrid.AEC_Cell_Col_Flg = True
        Me.KkfGrid.AEC_Cell_EditFlg = True
        Me.KkfGrid.AEC_Cell_MAX_Value = 0.0R
        Me.KkfGrid.AEC_Cell_MIN_Value = 0.0R
        Me.KkfGrid.AEC_CellBackColorNotEdit = System.Drawing.Color.LightGray
        Me.KkfGrid.AEC_CellColorCheckOn = System.Drawing.Color.LightGreen
        Me.KkfGrid.AEC_CellForeColorNotEdit = System.Drawing.Color.Black
        Me.KkfGrid.AEC_CellPst_ReadOnlyFlg = False
        Me.KkfGrid.AEC_EnterFlg = False
        Me.KkfGrid.AEC_GridName = ""
        Me.KkfGrid.AEC_Gyo_CFlg = False
        Me.KkfGrid.AEC_Gyo_Nmax = 0
        Me.KkfGrid.AEC_HelpMsgCtl = Nothing
        Me.KkfGrid.AEC_HelpMsgFlag = False
        Me.KkfGrid.Aec_Img_Click_Flg = True
        Me.KkfGrid.AEC_Img_Enb_Change = 0
        Me.KkfGrid.AEC_KeyCmdDelFlg = False
        Me.KkfGrid.AEC_LeaveEv_Flg = 0
        Me.KkfGrid.AEC_LineMenuFlag = False
        Me.KkfGrid.AEC_LineNoFlag = False
        Me.KkfGrid.AEC_ReadOnly_Flg = False
        Me.KkfGrid.AEC_RowCount = 0
        Me.KkfGrid.AEC_SelectCellColor_Flg = False
        Me.KkfGrid.AEC_Txt_Enb_Change = 0
        Me.KkfGrid.AllowUserToAddRows = False
        Me.KkfGrid.AllowUserToDeleteRows = False
        Me.KkfGrid.AllowUserToResizeColumns = False
        Me.KkfGrid.AllowUserToResizeRows = False
        Me.KkfGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KkfGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.KkfGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.KkfGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KkfGrid.DefaultCellStyle = DataGridViewCellStyle14
        Me.KkfGrid.Location = New System.Drawing.Point(20, 28)
        Me.KkfGrid.Name = "KkfGrid"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.KkfGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.KkfGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle16.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KkfGrid.RowsDefaultCellStyle = DataGridViewCellStyle16
        Me.KkfGrid.RowTemplate.Height = 18
        Me.KkfGrid.ShowCellToolTips = False
        Me.KkfGrid.Size = New System.Drawing.Size(522, 238)
        Me.KkfGrid.TabIndex = 42
        '
        'GrpBoxKkfB
        '
        Me.GrpBoxKkfB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxKkfB.Controls.Add(Me.RBtnKkfB)
        Me.GrpBoxKkfB.Controls.Add(Me.RBtnKkfA)
        Me.GrpBoxKkfB.Location = New System.Drawing.Point(568, 24)
        Me.GrpBoxKkfB.Name = "GrpBoxKkfB"
        Me.GrpBoxKkfB.Size = New System.Drawing.Size(118, 77)
        Me.GrpBoxKkfB.TabIndex = 43
        Me.GrpBoxKkfB.TabStop = False
        Me.GrpBoxKkfB.Text = "設定方法"
        '
        'RBtnKkfB
        '
        Me.RBtnKkfB.AutoSize = True
        Me.RBtnKkfB.Location = New System.Drawing.Point(15, 48)
        Me.RBtnKkfB.Name = "RBtnKkfB"
        Me.RBtnKkfB.Size = New System.Drawing.Size(100, 19)
        Me.RBtnKkfB.TabIndex = 1
        Me.RBtnKkfB.Text = "法直×法平"
        Me.RBtnKkfB.UseVisualStyleBackColor = True
        '
        'RBtnKkfA
        '
        Me.RBtnKkfA.AutoSize = True
        Me.RBtnKkfA.Checked = True
        Me.RBtnKkfA.Location = New System.Drawing.Point(15, 24)
        Me.RBtnKkfA.Name = "RBtnKkfA"
        Me.RBtnKkfA.Size = New System.Drawing.Size(70, 19)
        Me.RBtnKkfA.TabIndex = 0
        Me.RBtnKkfA.TabStop = True
        Me.RBtnKkfA.Text = "法直毎"
        Me.RBtnKkfA.UseVisualStyleBackColor = True
        '
        'Lbl_KkfGrid
        '
        Me.Lbl_KkfGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_KkfGrid.AutoSize = True
        Me.Lbl_KkfGrid.Location = New System.Drawing.Point(20, 276)
        Me.Lbl_KkfGrid.Name = "Lbl_KkfGrid"
        Me.Lbl_KkfGrid.Size = New System.Drawing.Size(62, 15)
        Me.Lbl_KkfGrid.TabIndex = 44
        Me.Lbl_KkfGrid.Text = "メッセージ"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.GrpBoxHanti)
        Me.TabPage7.Controls.Add(Me.PicBoxHanti)
        Me.TabPage7.Location = New System.Drawing.Point(4, 25)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(725, 627)
        Me.TabPage7.TabIndex = 5
        Me.TabPage7.Text = "TabPage7"
        '
        'GrpBoxHanti
        '
        Me.GrpBoxHanti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxHanti.Controls.Add(Me.GrpBoxHantiB)
        Me.GrpBoxHanti.Controls.Add(Me.GrpBoxHantiC)
        Me.GrpBoxHanti.Controls.Add(Me.GrpBoxHantiD)
        Me.GrpBoxHanti.Location = New System.Drawing.Point(6, 316)
        Me.GrpBoxHanti.Name = "GrpBoxHanti"
        Me.GrpBoxHanti.Size = New System.Drawing.Size(713, 308)
        Me.GrpBoxHanti.TabIndex = 47
        Me.GrpBoxHanti.TabStop = False
        Me.GrpBoxHanti.Text = "ハンチ"
        '
        'GrpBoxHantiB
        '
        Me.GrpBoxHantiB.Controls.Add(Me.TxtHanti02)
        Me.GrpBoxHantiB.Controls.Add(Me.Label8)
        Me.GrpBoxHantiB.Controls.Add(Me.Label9)
        Me.GrpBoxHantiB.Controls.Add(Me.TxtHanti01)
        Me.GrpBoxHantiB.Location = New System.Drawing.Point(38, 32)
        Me.GrpBoxHantiB.Name = "GrpBoxHantiB"
        Me.GrpBoxHantiB.Size = New System.Drawing.Size(234, 102)
        Me.GrpBoxHantiB.TabIndex = 0
        Me.GrpBoxHantiB.TabStop = False
        Me.GrpBoxHantiB.Text = "寸法(m)"
        '
        'TxtHanti02
        '
        Me.TxtHanti02.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHanti02.Location = New System.Drawing.Point(70, 57)
        Me.TxtHanti02.Name = "TxtHanti02"
        Me.TxtHanti02.Size = New System.Drawing.Size(81, 22)
        Me.TxtHanti02.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 15)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "幅"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(22, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 15)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "高さ"
        '
        'TxtHanti01
        '
        Me.TxtHanti01.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHanti01.Location = New System.Drawing.Point(70, 29)
        Me.TxtHanti01.Name = "TxtHanti01"
        Me.TxtHanti01.Size = New System.Drawing.Size(81, 22)
        Me.TxtHanti01.TabIndex = 0
        '
        'GrpBoxHantiC
        '
        Me.GrpBoxHantiC.Controls.Add(Me.Label11)
        Me.GrpBoxHantiC.Controls.Add(Me.RdBtnHanti02)
        Me.GrpBoxHantiC.Controls.Add(Me.RdBtnHanti01)
        Me.GrpBoxHantiC.Location = New System.Drawing.Point(38, 160)
        Me.GrpBoxHantiC.Name = "GrpBoxHantiC"
        Me.GrpBoxHantiC.Size = New System.Drawing.Size(234, 104)
        Me.GrpBoxHantiC.TabIndex = 1
        Me.GrpBoxHantiC.TabStop = False
        Me.GrpBoxHantiC.Text = "隅角部ハンチ形状"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(17, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(195, 21)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "※ハンチ幅と接合部幅が同じ場合"
        '
        'RdBtnHanti02
        '
        Me.RdBtnHanti02.AutoSize = True
        Me.RdBtnHanti02.Location = New System.Drawing.Point(23, 49)
        Me.RdBtnHanti02.Name = "RdBtnHanti02"
        Me.RdBtnHanti02.Size = New System.Drawing.Size(70, 19)
        Me.RdBtnHanti02.TabIndex = 1
        Me.RdBtnHanti02.Text = "三角柱"
        Me.RdBtnHanti02.UseVisualStyleBackColor = True
        '
        'RdBtnHanti01
        '
        Me.RdBtnHanti01.AutoSize = True
        Me.RdBtnHanti01.Checked = True
        Me.RdBtnHanti01.Location = New System.Drawing.Point(23, 24)
        Me.RdBtnHanti01.Name = "RdBtnHanti01"
        Me.RdBtnHanti01.Size = New System.Drawing.Size(80, 19)
        Me.RdBtnHanti01.TabIndex = 0
        Me.RdBtnHanti01.TabStop = True
        Me.RdBtnHanti01.Text = "四角すい"
        Me.RdBtnHanti01.UseVisualStyleBackColor = True
        '
        'GrpBoxHantiD
        '
        Me.GrpBoxHantiD.Controls.Add(Me.CheckBox6)
        Me.GrpBoxHantiD.Controls.Add(Me.CheckBox5)
        Me.GrpBoxHantiD.Controls.Add(Me.CheckBox4)
        Me.GrpBoxHantiD.Controls.Add(Me.CheckBox3)
        Me.GrpBoxHantiD.Controls.Add(Me.CheckBox2)
        Me.GrpBoxHantiD.Controls.Add(Me.CheckBox1)
        Me.GrpBoxHantiD.Location = New System.Drawing.Point(398, 32)
        Me.GrpBoxHantiD.Name = "GrpBoxHantiD"
        Me.GrpBoxHantiD.Size = New System.Drawing.Size(123, 165)
        Me.GrpBoxHantiD.TabIndex = 2
        Me.GrpBoxHantiD.TabStop = False
        Me.GrpBoxHantiD.Text = "設置箇所"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Location = New System.Drawing.Point(22, 135)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(49, 19)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "4隅"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Location = New System.Drawing.Point(22, 113)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(56, 19)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "左側"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Location = New System.Drawing.Point(22, 91)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(56, 19)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "右側"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(22, 69)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(56, 19)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "陸側"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(22, 47)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(56, 19)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "海側"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(22, 25)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(56, 19)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "内部"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'PicBoxHanti
        '
        Me.PicBoxHanti.BackColor = System.Drawing.Color.Black
        Me.PicBoxHanti.BackgroundImage = My.Resources.Resources._07Hanti
        Me.PicBoxHanti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxHanti.Location = New System.Drawing.Point(4, 4)
        Me.PicBoxHanti.Name = "PicBoxHanti"
        Me.PicBoxHanti.Size = New System.Drawing.Size(717, 306)
        Me.PicBoxHanti.TabIndex = 6
        Me.PicBoxHanti.TabStop = False
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Controls.Add(Me.GrpBoxKuiN)
        Me.TabPage8.Location = New System.Drawing.Point(4, 25)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(725, 627)
        Me.TabPage8.TabIndex = 8
        Me.TabPage8.Text = "TabPage8"
        '
        'GrpBoxKuiN
        '
        Me.GrpBoxKuiN.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxKuiN.Controls.Add(Me.PicBoxKuiN)
        Me.GrpBoxKuiN.Controls.Add(Me.KuiNGrid)
        Me.GrpBoxKuiN.Controls.Add(Me.Lbl_KuiNGrid)
        Me.GrpBoxKuiN.Location = New System.Drawing.Point(6, 6)
        Me.GrpBoxKuiN.Name = "GrpBoxKuiN"
        Me.GrpBoxKuiN.Size = New System.Drawing.Size(711, 614)
        Me.GrpBoxKuiN.TabIndex = 4
        Me.GrpBoxKuiN.TabStop = False
        Me.GrpBoxKuiN.Text = "梁毎の杭本数"
        '
        'PicBoxKuiN
        '
        Me.PicBoxKuiN.BackgroundImage = My.Resources.Resources._08KuiN
        Me.PicBoxKuiN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxKuiN.Location = New System.Drawing.Point(6, 21)
        Me.PicBoxKuiN.Name = "PicBoxKuiN"
        Me.PicBoxKuiN.Size = New System.Drawing.Size(224, 296)
        Me.PicBoxKuiN.TabIndex = 4
        Me.PicBoxKuiN.TabStop = False
        '
        'KuiNGrid
        '
        Me.KuiNGrid.AEC_Cell_Col_Flg = True
        Me.KuiNGrid.AEC_Cell_EditFlg = True
        Me.KuiNGrid.AEC_Cell_MAX_Value = 0.0R
        Me.KuiNGrid.AEC_Cell_MIN_Value = 0.0R
        Me.KuiNGrid.AEC_CellBackColorNotEdit = System.Drawing.Color.LightGray
        Me.KuiNGrid.AEC_CellColorCheckOn = System.Drawing.Color.LightGreen
        Me.KuiNGrid.AEC_CellForeColorNotEdit = System.Drawing.Color.Black
        Me.KuiNGrid.AEC_CellPst_ReadOnlyFlg = False
        Me.KuiNGrid.AEC_EnterFlg = False
        Me.KuiNGrid.AEC_GridName = ""
        Me.KuiNGrid.AEC_Gyo_CFlg = False
        Me.KuiNGrid.AEC_Gyo_Nmax = 0
        Me.KuiNGrid.AEC_HelpMsgCtl = Nothing
        Me.KuiNGrid.AEC_HelpMsgFlag = False
        Me.KuiNGrid.Aec_Img_Click_Flg = True
        Me.KuiNGrid.AEC_Img_Enb_Change = 0
        Me.KuiNGrid.AEC_KeyCmdDelFlg = False
        Me.KuiNGrid.AEC_LeaveEv_Flg = 0
        Me.KuiNGrid.AEC_LineMenuFlag = False
        Me.KuiNGrid.AEC_LineNoFlag = False
        Me.KuiNGrid.AEC_ReadOnly_Flg = False
        Me.KuiNGrid.AEC_RowCount = 0
        Me.KuiNGrid.AEC_SelectCellColor_Flg = False
        Me.KuiNGrid.AEC_Txt_Enb_Change = 0
        Me.KuiNGrid.AllowUserToAddRows = False
        Me.KuiNGrid.AllowUserToDeleteRows = False
        Me.KuiNGrid.AllowUserToResizeColumns = False
        Me.KuiNGrid.AllowUserToResizeRows = False
        Me.KuiNGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KuiNGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.KuiNGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.KuiNGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle18.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KuiNGrid.DefaultCellStyle = DataGridViewCellStyle18
        Me.KuiNGrid.Location = New System.Drawing.Point(236, 21)
        Me.KuiNGrid.Name = "KuiNGrid"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.KuiNGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.KuiNGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.KuiNGrid.RowTemplate.Height = 18
        Me.KuiNGrid.ShowCellToolTips = False
        Me.KuiNGrid.Size = New System.Drawing.Size(380, 369)
        Me.KuiNGrid.TabIndex = 1
        '
        'Lbl_KuiNGrid
        '
        Me.Lbl_KuiNGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_KuiNGrid.AutoSize = True
        Me.Lbl_KuiNGrid.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_KuiNGrid.Location = New System.Drawing.Point(243, 407)
        Me.Lbl_KuiNGrid.Name = "Lbl_KuiNGrid"
        Me.Lbl_KuiNGrid.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_KuiNGrid.TabIndex = 3
        Me.Lbl_KuiNGrid.Text = "Label1"
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.Controls.Add(Me.GrpBoxKui)
        Me.TabPage9.Location = New System.Drawing.Point(4, 25)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(725, 627)
        Me.TabPage9.TabIndex = 7
        Me.TabPage9.Text = "TabPage9"
        '
        'GrpBoxKui
        '
        Me.GrpBoxKui.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpBoxKui.Controls.Add(Me.BtnKuiA_z)
        Me.GrpBoxKui.Controls.Add(Me.SplitContainer1)
        Me.GrpBoxKui.Controls.Add(Me.BtnKuiA_x)
        Me.GrpBoxKui.Controls.Add(Me.Lbl_KuiAGrid)
        Me.GrpBoxKui.Location = New System.Drawing.Point(6, 6)
        Me.GrpBoxKui.Name = "GrpBoxKui"
        Me.GrpBoxKui.Size = New System.Drawing.Size(713, 615)
        Me.GrpBoxKui.TabIndex = 0
        Me.GrpBoxKui.TabStop = False
        Me.GrpBoxKui.Text = "杭諸元"
        '
        'BtnKuiA_z
        '
        Me.BtnKuiA_z.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnKuiA_z.Location = New System.Drawing.Point(312, 519)
        Me.BtnKuiA_z.Name = "BtnKuiA_z"
        Me.BtnKuiA_z.Size = New System.Drawing.Size(396, 42)
        Me.BtnKuiA_z.TabIndex = 46
        Me.BtnKuiA_z.Text = "梁交差位置より 上部工下端の杭 z座標を設定する"
        Me.BtnKuiA_z.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(6, 21)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.BtnKuiPic)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PicBoxKui)
        Me.SplitContainer1.Panel1MinSize = 20
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.KuiAGrid)
        Me.SplitContainer1.Size = New System.Drawing.Size(701, 493)
        Me.SplitContainer1.SplitterDistance = 304
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.TabStop = False
        '
        'BtnKuiPic
        '
        Me.BtnKuiPic.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnKuiPic.ImageList = Me.ImageList1
        Me.BtnKuiPic.Location = New System.Drawing.Point(282, 0)
        Me.BtnKuiPic.Name = "BtnKuiPic"
        Me.BtnKuiPic.Size = New System.Drawing.Size(22, 493)
        Me.BtnKuiPic.TabIndex = 0
        Me.BtnKuiPic.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.White
        Me.ImageList1.Images.SetKeyName(0, "09KuiYL.png")
        Me.ImageList1.Images.SetKeyName(1, "09KuiYR.png")
        '
        'PicBoxKui
        '
        Me.PicBoxKui.BackColor = System.Drawing.Color.Black
        Me.PicBoxKui.BackgroundImage = My.Resources.Resources._09Kui
        Me.PicBoxKui.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PicBoxKui.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBoxKui.Location = New System.Drawing.Point(3, 3)
        Me.PicBoxKui.Name = "PicBoxKui"
        Me.PicBoxKui.Size = New System.Drawing.Size(280, 478)
        Me.PicBoxKui.TabIndex = 47
        Me.PicBoxKui.TabStop = False
        '
        'KuiAGrid
        '
        Me.KuiAGrid.AEC_Cell_Col_Flg = True
        Me.KuiAGrid.AEC_Cell_EditFlg = True
        Me.KuiAGrid.AEC_Cell_MAX_Value = 0.0R
        Me.KuiAGrid.AEC_Cell_MIN_Value = 0.0R
        Me.KuiAGrid.AEC_CellBackColorNotEdit = System.Drawing.Color.LightGray
        Me.KuiAGrid.AEC_CellColorCheckOn = System.Drawing.Color.LightGreen
        Me.KuiAGrid.AEC_CellForeColorNotEdit = System.Drawing.Color.Black
        Me.KuiAGrid.AEC_CellPst_ReadOnlyFlg = False
        Me.KuiAGrid.AEC_EnterFlg = False
        Me.KuiAGrid.AEC_GridName = ""
        Me.KuiAGrid.AEC_Gyo_CFlg = False
        Me.KuiAGrid.AEC_Gyo_Nmax = 0
        Me.KuiAGrid.AEC_HelpMsgCtl = Nothing
        Me.KuiAGrid.AEC_HelpMsgFlag = False
        Me.KuiAGrid.Aec_Img_Click_Flg = True
        Me.KuiAGrid.AEC_Img_Enb_Change = 0
        Me.KuiAGrid.AEC_KeyCmdDelFlg = False
        Me.KuiAGrid.AEC_LeaveEv_Flg = 0
        Me.KuiAGrid.AEC_LineMenuFlag = False
        Me.KuiAGrid.AEC_LineNoFlag = False
        Me.KuiAGrid.AEC_ReadOnly_Flg = False
        Me.KuiAGrid.AEC_RowCount = 0
        Me.KuiAGrid.AEC_SelectCellColor_Flg = False
        Me.KuiAGrid.AEC_Txt_Enb_Change = 0
        Me.KuiAGrid.AllowUserToAddRows = False
        Me.KuiAGrid.AllowUserToDeleteRows = False
        Me.KuiAGrid.AllowUserToResizeColumns = False
        Me.KuiAGrid.AllowUserToResizeRows = False
        Me.KuiAGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.KuiAGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.KuiAGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle21.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KuiAGrid.DefaultCellStyle = DataGridViewCellStyle21
        Me.KuiAGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KuiAGrid.Location = New System.Drawing.Point(0, 0)
        Me.KuiAGrid.Name = "KuiAGrid"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.KuiAGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.KuiAGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle23.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KuiAGrid.RowsDefaultCellStyle = DataGridViewCellStyle23
        Me.KuiAGrid.RowTemplate.Height = 18
        Me.KuiAGrid.ShowCellToolTips = False
        Me.KuiAGrid.Size = New System.Drawing.Size(395, 493)
        Me.KuiAGrid.TabIndex = 0
        '
        'BtnKuiA_x
        '
        Me.BtnKuiA_x.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnKuiA_x.Location = New System.Drawing.Point(6, 519)
        Me.BtnKuiA_x.Name = "BtnKuiA_x"
        Me.BtnKuiA_x.Size = New System.Drawing.Size(300, 42)
        Me.BtnKuiA_x.TabIndex = 2
        Me.BtnKuiA_x.Text = "梁交差位置より 杭 x,y座標を設定する"
        Me.BtnKuiA_x.UseVisualStyleBackColor = True
        '
        'Lbl_KuiAGrid
        '
        Me.Lbl_KuiAGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_KuiAGrid.AutoSize = True
        Me.Lbl_KuiAGrid.Location = New System.Drawing.Point(19, 587)
        Me.Lbl_KuiAGrid.Name = "Lbl_KuiAGrid"
        Me.Lbl_KuiAGrid.Size = New System.Drawing.Size(62, 15)
        Me.Lbl_KuiAGrid.TabIndex = 45
        Me.Lbl_KuiAGrid.Text = "メッセージ"
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage10.Controls.Add(Me.GroupBox2)
        Me.TabPage10.Controls.Add(Me.PictureBox2)
        Me.TabPage10.Location = New System.Drawing.Point(4, 25)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(725, 627)
        Me.TabPage10.TabIndex = 10
        Me.TabPage10.Text = "TabPage10"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 316)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(713, 304)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "その他"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.TxtHariKkf02)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.TxtHariKkf01)
        Me.GroupBox4.Location = New System.Drawing.Point(35, 34)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(235, 98)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "係船柱基礎による梁拡幅"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(23, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 15)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "対象梁No"
        '
        'TxtHariKkf02
        '
        Me.TxtHariKkf02.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariKkf02.Location = New System.Drawing.Point(99, 55)
        Me.TxtHariKkf02.Name = "TxtHariKkf02"
        Me.TxtHariKkf02.Size = New System.Drawing.Size(96, 22)
        Me.TxtHariKkf02.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "拡幅幅(m)"
        '
        'TxtHariKkf01
        '
        Me.TxtHariKkf01.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtHariKkf01.Location = New System.Drawing.Point(99, 27)
        Me.TxtHariKkf01.Name = "TxtHariKkf01"
        Me.TxtHariKkf01.Size = New System.Drawing.Size(96, 22)
        Me.TxtHariKkf01.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.BackgroundImage = My.Resources.Resources._10HariKkf
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(717, 306)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'TabPageView
        '
        Me.TabPageView.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageView.Controls.Add(Me.CheckedListBox1)
        Me.TabPageView.Controls.Add(Me.GlControl2)
        Me.TabPageView.Controls.Add(Me.GlControl1)
        Me.TabPageView.Location = New System.Drawing.Point(4, 25)
        Me.TabPageView.Name = "TabPageView"
        Me.TabPageView.Size = New System.Drawing.Size(725, 627)
        Me.TabPageView.TabIndex = 11
        Me.TabPageView.Text = "ModelView"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Items.AddRange(New Object() {"床版", "舗装", "渡版", "渡版舗装", "法線平行方向梁", "法線直角方向梁", "小梁", "接合部", "拡幅部", "ハンチ", "杭"})
        Me.CheckedListBox1.Location = New System.Drawing.Point(3, 432)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(132, 191)
        Me.CheckedListBox1.TabIndex = 3
        '
        'GlControl2
        '
        Me.GlControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GlControl2.BackColor = System.Drawing.Color.Black
        Me.GlControl2.Location = New System.Drawing.Point(622, 524)
        Me.GlControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GlControl2.Name = "GlControl2"
        Me.GlControl2.Size = New System.Drawing.Size(100, 100)
        Me.GlControl2.TabIndex = 1
        Me.GlControl2.VSync = False
        '
        'GlControl1
        '
        Me.GlControl1.BackColor = System.Drawing.Color.Black
        Me.GlControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GlControl1.Location = New System.Drawing.Point(0, 0)
        Me.GlControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GlControl1.Name = "GlControl1"
        Me.GlControl1.Size = New System.Drawing.Size(725, 627)
        Me.GlControl1.TabIndex = 0
        Me.GlControl1.VSync = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MnuTestDtSetA
        '
        Me.MnuTestDtSetA.Name = "MnuTestDtSetA"
        Me.MnuTestDtSetA.Size = New System.Drawing.Size(144, 20)
        Me.MnuTestDtSetA.Text = "データセットA(H30事例集)"
        '
        'MnuTestDtSetB
        '
        Me.MnuTestDtSetB.Name = "MnuTestDtSetB"
        Me.MnuTestDtSetB.Size = New System.Drawing.Size(134, 20)
        Me.MnuTestDtSetB.Text = "データセットB(港研資料)"
        '
        'MnuTestDtSetC
        '
        Me.MnuTestDtSetC.Name = "MnuTestDtSetC"
        Me.MnuTestDtSetC.Size = New System.Drawing.Size(254, 20)
        Me.MnuTestDtSetC.Text = "データセットC(法平梁長さ異なる：ラインクリエイト)"
        '
        'MnuTestDtSetD
        '
        Me.MnuTestDtSetD.Name = "MnuTestDtSetD"
        Me.MnuTestDtSetD.Size = New System.Drawing.Size(123, 20)
        Me.MnuTestDtSetD.Text = "データセットD(杭配置)"
        '
        'MnuTestDtSetE
        '
        Me.MnuTestDtSetE.Name = "MnuTestDtSetE"
        Me.MnuTestDtSetE.Size = New System.Drawing.Size(133, 20)
        Me.MnuTestDtSetE.Text = "データセットE(拡幅色々)"
        '
        'MnuTestDtSetF
        '
        Me.MnuTestDtSetF.Name = "MnuTestDtSetF"
        Me.MnuTestDtSetF.Size = New System.Drawing.Size(188, 20)
        Me.MnuTestDtSetF.Text = "データセットF(法平法直梁高異なる)"
        '
        'MnuTestModelMake
        '
        Me.MnuTestModelMake.Name = "MnuTestModelMake"
        Me.MnuTestModelMake.Size = New System.Drawing.Size(71, 20)
        Me.MnuTestModelMake.Text = "モデル作成"
        '
        'MnuTestModelView
        '
        Me.MnuTestModelView.Name = "MnuTestModelView"
        Me.MnuTestModelView.Size = New System.Drawing.Size(71, 20)
        Me.MnuTestModelView.Text = "モデル表示"
        '
        'RCForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 681)
        Me.Controls.Add(Me.BtnModelView)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(960, 720)
        Me.Name = "RCForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IfcMaker - RC横桟橋"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage01.ResumeLayout(False)
        Me.TabPage02.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GrpBoxKhn.ResumeLayout(False)
        Me.GrpBoxKhn.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBoxKhnB.ResumeLayout(False)
        Me.GrpBoxKhnB.PerformLayout()
        Me.GrpBoxKhnS.ResumeLayout(False)
        Me.GrpBoxKhnS.PerformLayout()
        CType(Me.PicBoxKhn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GrpBoxHariL.ResumeLayout(False)
        Me.GrpBoxHariL.PerformLayout()
        Me.GrpBoxHariL02.ResumeLayout(False)
        Me.GrpBoxHariL02.PerformLayout()
        Me.GrpBoxHariL01.ResumeLayout(False)
        Me.GrpBoxHariL01.PerformLayout()
        CType(Me.HariLGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxHariL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GrpBoxHariB.ResumeLayout(False)
        Me.GrpBoxHariB.PerformLayout()
        Me.GrpBoxHariB02.ResumeLayout(False)
        Me.GrpBoxHariB02.PerformLayout()
        Me.GrpBoxHariB01.ResumeLayout(False)
        Me.GrpBoxHariB01.PerformLayout()
        CType(Me.HariBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxHariB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GrpBoxHariS.ResumeLayout(False)
        Me.GrpBoxHariS.PerformLayout()
        CType(Me.PicBoxHariS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GrpBoxStgB.ResumeLayout(False)
        Me.GrpBoxStgBC.ResumeLayout(False)
        Me.GrpBoxStgBC.PerformLayout()
        Me.GrpBoxStgBB.ResumeLayout(False)
        Me.GrpBoxStgBB.PerformLayout()
        Me.GrpBoxStgBA.ResumeLayout(False)
        Me.GrpBoxStgBA.PerformLayout()
        Me.GrpBoxStgA.ResumeLayout(False)
        Me.GrpBoxStgA.PerformLayout()
        CType(Me.StgGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxStgAB.ResumeLayout(False)
        Me.GrpBoxStgAB.PerformLayout()
        CType(Me.PicBoxStg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.PicBoxKkf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxKkf.ResumeLayout(False)
        Me.GrpBoxKkf.PerformLayout()
        CType(Me.KkfGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxKkfB.ResumeLayout(False)
        Me.GrpBoxKkfB.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GrpBoxHanti.ResumeLayout(False)
        Me.GrpBoxHantiB.ResumeLayout(False)
        Me.GrpBoxHantiB.PerformLayout()
        Me.GrpBoxHantiC.ResumeLayout(False)
        Me.GrpBoxHantiC.PerformLayout()
        Me.GrpBoxHantiD.ResumeLayout(False)
        Me.GrpBoxHantiD.PerformLayout()
        CType(Me.PicBoxHanti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.GrpBoxKuiN.ResumeLayout(False)
        Me.GrpBoxKuiN.PerformLayout()
        CType(Me.PicBoxKuiN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KuiNGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        Me.GrpBoxKui.ResumeLayout(False)
        Me.GrpBoxKui.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PicBoxKui, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KuiAGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageView.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
