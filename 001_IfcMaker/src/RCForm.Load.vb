Option Strict Off
Option Explicit On

Imports OpenTK

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 起動時の初期化：データ・表示用の変数を初期値にし、既定値を画面に表示してからライセンスを確認する。
    ''' </summary>
    Private Sub RCForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        appPath = Application.StartupPath
        ' RCData gets a new instance for each section before anything reads it, and later steps
        ' such as InputDataToModelData write into these sections.
        RCData = New Root
        RCData.rck = New RCKihon
        RCData.rch = New RCHosoku
        RCData.hr = New Hari
        RCData.sb = New Syouban
        RCData.ki = New Kui
        RCData.os = New Other
        OData = New AS_Root
        LColor = New Color_Root
        PltParts = New AsPltParts
        fileName = ""

        '3D表示の初期値
        SelPartsIdx = -1
        ' -1 marks no selected point, matching the reset done in BtnModelView_Click.
        SelPntIdx = -1
        SelPntIdxParts = -1
        KuiDispSw = True
        MouseState = -1
        Fovy = 30
        cameraUpVec = New Vector3d(0.0, 0.0, 1.0)
        drawScale = 1
        rotateSpeed = 1
        minPolarAngle = 0
        maxPolarAngle = Math.PI
        minDistance = 0
        maxDistance = Double.PositiveInfinity
        EPS = 0.000001
        cameraType = glCameraType.Perspective
        polygonFill = 1
        polygonLine = 0
        FarLength = 1
        ' New Single(3) creates four elements, indices 0 to 3.
        lightPos0 = New Single(3) {}
        lightPos1 = New Single(3) {}
        AmbientColor = New Single(3) {}
        DiffuseColor = New Single(3) {}
        SpecularColor = New Single(3) {}
        Textures = New List(Of Integer)

        Data_Init()
        FRecentMenuItem1.Visible = False
        FRecentMenuItem2.Visible = False
        FRecentMenuItem3.Visible = False
        FRecentMenuItem4.Visible = False
        FRecentMenuItem5.Visible = False
        GetRecentFiles()

        ' Copies the default form fields into RCData, so the snapshot written below matches a
        ' fresh model.
        InputDataToModelData()
        Tab_No = -1
        TreeView1.SelectedNode = TreeView1.Nodes(0)
        ' Selecting the child needs Nodes(0) to have at least one child, or the indexer throws.
        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)
        TreeView1.Focus()
        ' The same IFCMAKER.ORG path is rewritten by FNewMenuItem_Click and after each successful
        ' open.
        writeXML(appPath & "\" & "IFCMAKER" & ".ORG", RCData)
        Me.Text = "IfcMaker - RC横桟橋"

        'ライセンス認証（登録済みのユーザー情報で確認する）
        NetMode = 2
        g_WebLicense = New AECLicense2.Class1
        ' Each read falls back to its given default when the setting is absent, and all four are
        ' loaded before Chk_Protect_Attest runs.
        Srial_No = GetSetting(ThisAppWeb, "License", "SerialNo", "")
        g_UserID = GetSetting(ThisAppWeb, "License", "UserID", "")
        g_UserPass = GetSetting(ThisAppWeb, "License", "UserPass", "")
        g_UserName = GetSetting(ThisAppWeb, "License", "UserName", "")
        Chk_Protect_Attest()

        HpUpdateChkMenuItem.Checked = g_VerCheckFlag
    End Sub

End Class
End Namespace
