Option Strict Off
Option Explicit On
Imports OpenTK

Namespace IfcMaker
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These WithEvents fields belong to the designer-generated part of the form, and the Windows
    ''' Forms designer rewrites this section whenever the form is saved. Renaming a field breaks
    ''' every Handles clause that names it.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FOpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FSaveASMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The recent-file list is shown through these five fixed items, so there is no slot for a
    ''' sixth entry.
    ''' </summary>
    Friend WithEvents FRecentMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRecentMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRecentMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRecentMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRecentMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelOutputMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IFCdataMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HpManual2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HpFAQMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HpVersionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HpUserPageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HpChangeLogMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HpUpdateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HpUpdateChkMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage01 As System.Windows.Forms.TabPage
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents TabPage02 As System.Windows.Forms.TabPage
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PicBoxKhn As System.Windows.Forms.PictureBox
    Friend WithEvents LblKhn12 As System.Windows.Forms.Label
    Friend WithEvents TxtShobanT As System.Windows.Forms.TextBox
    Friend WithEvents LblKhn05 As System.Windows.Forms.Label
    Friend WithEvents TxtTnbGL As System.Windows.Forms.TextBox
    Friend WithEvents TxtTobanKB As System.Windows.Forms.TextBox
    Friend WithEvents LblKhn11 As System.Windows.Forms.Label
    Friend WithEvents LblKhn09 As System.Windows.Forms.Label
    Friend WithEvents TxtTobanB As System.Windows.Forms.TextBox
    Friend WithEvents TxtTnbKB As System.Windows.Forms.TextBox
    Friend WithEvents TxtTobanTH As System.Windows.Forms.TextBox
    Friend WithEvents TxtTobanT As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents BtnKuiPic As System.Windows.Forms.Button
    Friend WithEvents GrpBoxHantiB As System.Windows.Forms.GroupBox
    Friend WithEvents LblHariLPic6 As System.Windows.Forms.Label
    Friend WithEvents LblHariBPic6 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents BtnModelView As System.Windows.Forms.Button
    Friend WithEvents LblHariLP As System.Windows.Forms.Label
    Friend WithEvents LblHariBP As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MnuTestDtSetA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTestDtSetB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTestDtSetC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTestDtSetD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTestDtSetE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTestDtSetF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTestModelMake As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTestModelView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FNewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnKuiA_z As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents FOpenASMenuItem As System.Windows.Forms.ToolStripMenuItem

    '各種パラメータ
    '共通事項（各データセッターを参照）
    Dim TnbGL As Double  '建設地盤面　RC：TBL02-15
    Dim TnbKb As Double  '砕石厚さ RC：TBL02-16
    '基礎コンクリート条件（各データセッターを参照）
    Dim HosouT As Double '捨てコン厚さ RC:TBL03-01
    Dim ShobanT As Double '正盤コン付と型枠 RC:TBL03-02
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until ReDim or assignment. The two
    ''' documented slots need a length of at least 2 before either is read.
    ''' </summary>
    Dim ShobanT2() As Double '①正盤厚さt  [0] ②正盤距離（側）[1]
    Dim ShobanSw As Integer  '正盤なしor付  0：なし　ゼロ以外：あり
    Dim AllB As Double  '全体幅　RC：TBL02-10
    Dim AllL As Double  '全体長さ　RC：TBL02-11
    Dim cntHariB As Integer  '短手今桁数　RC：TBL02-12
    Dim cntHariL As Integer  '長手方向梁数　 RC：TBL02-13
    '短手梁方向
    Dim HariL As List(Of HariInfo)  'Y方向のスラブ区間情報リスト
    Dim HariLLengthSw As Integer  '梁長の設定方法　０：一括設定 ゼロ以外：個別設定
    Dim HariLHeightSw As Integer  '梁せいの設定方法　０：一括設定 ゼロ以外：個別設定
    '短手基礎梁方向 RC:TBL03-06
    Dim HariB As List(Of HariInfo)  'X方向のスラブ区間情報リスト
    Dim HariBLengthSw As Integer  '梁長の設定方法　０：一括設定 ゼロ以外：個別設定
    Dim HariBHeightSw As Integer  '梁せいの設定方法　０：一括設定 ゼロ以外：個別設定
    '基礎梁配置データ
    Dim HarisUmi As HariInfo
    Dim HarisRiku As HariInfo
    Dim HarisLeft As HariInfo
    Dim HarisRight As HariInfo
    ''' <summary>
    ''' Creating the outer list does not create the inner lists. Each inner List must be assigned
    ''' separately before items are added to it.
    ''' </summary>
    Dim Stg As List(Of List(Of SetsugoInfo)) 'Y_-,X_-,Y_+,X_-の順に[0]～[3]
    Dim StgSetSw As Integer  '設定方法
    Dim StgHsA As SetsugoInfo  '個別の設定
    Dim StgHsB As SetsugoInfo
    Dim StgHsC As SetsugoInfo
    Dim Kkf As List(Of List(Of KakufukuInfo))
    Dim KkfSetSw As Integer
    ''' <summary>
    ''' Both pitches are Double and start at 0. Dividing a length by a zero pitch does not throw; it
    ''' yields Infinity or NaN, and converting that to an Integer count with CInt throws
    ''' OverflowException.
    ''' </summary>
    Dim HnSs As Double  '杭ピッチ（左右）
    Dim HnHs As Double  '杭ピッチ（天地）
    ''' <summary>
    ''' As with ShobanT2, this array is Nothing until allocated. Both the left-right slot [0] and
    ''' the top-bottom slot [1] must exist before use.
    ''' </summary>
    Dim HnSetSw() As Integer ' （左右）[0]、（天地）[1]
    Dim HnType As Integer  '杭設置方法
    Dim TobanT As Double  'スラブプランの側面長さ　天方向
    Dim TobanB As Double  'スラブプランの側面長さ　地方向
    Dim TobanKb As Double  '杭より端部までの距離　RC:TBL03-39
    Dim TobanTH As Double  'スラブ厚　RC:TBL03-40
    Dim TobanKkB As Double  '杭断面幅　RC:TBL03-41
    Dim TobanKkH As Double  '杭断面長さ　RC:TBL03-42
    ''' <summary>
    ''' Nested like Stg, so each inner list of integers must be created on its own.
    ''' </summary>
    Dim KuiN As List(Of List(Of Integer))
    Dim cntAllKui As Integer
    Dim KuiA As List(Of KuiInfo)    '杭共通情報
    Dim HariKkfNo As Integer
    Dim HariKkfB As Double
    '配筋データ
    Dim StgSA As List(Of SetsugoInfo)   '接合部:基本帯筋
    Dim StgSB As List(Of SetsugoInfo)  '接合部;腹筋
    Dim StgSC As List(Of SetsugoInfo)  '接合部:頭部かぶり
    Dim StgSD As List(Of SetsugoInfo)  '接合部：中間杭
    ''' <summary>
    ''' This array is Nothing until allocated. Unlike the List fields above, it cannot grow through
    ''' Add and must be resized with ReDim Preserve.
    ''' </summary>
    Dim StgSE() As SetsugoInfo  '腹起こし鉄筋

    Dim Tab_No As Integer '実装されたタブの順番（０から）
    Dim TextBox_SelMode As Boolean 'textBoxのEnter　KeyDown用判定
    Dim KuiDispSw As Boolean  'KuiDispの読み込み処理中は他の処理を制限するのに使用
    Dim cntHariChangeFlag As Boolean
    'RCデータ
    Public RCData As Root
    '線形(As)データ
    Public OData As AS_Root
    'LColor
    Public LColor As Color_Root

    ''' <summary>
    ''' A String field starts as Nothing, not an empty string. String.IsNullOrEmpty covers both
    ''' cases when checking whether a file name has been set.
    ''' </summary>
    Public fileName As String
    Public appPath As String
    Public dataPath As String
    Public modelViewFlag As Integer
    Public errorMB As MessageBoxER

    ''' <summary>
    ''' Font wraps a GDI handle and implements IDisposable. Replacing this field without disposing
    ''' the old font leaves its handle to the finaliser.
    ''' </summary>
    Public agFont As Font
    Public AG09col As Integer
    Public AG10col As Integer
    Public AG11col As Integer
    Public AG13col As Integer
    Public AG14col As Integer
    Public AG15col As Integer
    Public AG16col As Integer

    Dim PltParts As AsPltParts
    Public layerH As CLayer
    Public layerHL As CLayer
    Public layerHB As CLayer
    Public layerSH As CLayer
    Public layerS As CLayer
    Public layerPV As CLayer
    Public layerHO As CLayer
    Public layerPVHO As CLayer
    Public layerK As CLayer
    Public layerHAN As CLayer
    Public layerSETU As CLayer '接続部のレイヤ
    Public layerKAKU As CLayer '角部処理のレイヤー
    Public sX As Double '梁長開始座標(通り心）
    Public gX As Double '梁長終了座標(通り心）
    Public rY As Double '梁幅開始座標(通り心）
    Public lY As Double '梁幅終了座標(通り心）
    Public esX As Double '梁長開始座標(フレーム開口心）
    Public egX As Double '梁長終了座標(フレーム開口心）
    Public erY As Double '梁幅開始座標(フレーム開口心）
    Public elY As Double '梁幅終了座標(フレーム開口心）
    Public hpl As List(Of HariLine) '下段第一スラブ座標
    Public hral As List(Of HariLine) '上段第一スラブ座標
    Public khpl As List(Of HariLine) '下段第一スラブ座標内　基礎梁心線
    Public khral As List(Of HariLine) '上段第一スラブ座標内  基礎梁心線
    Public hpl3D As List(Of HariLine3D)  '下段第一スラブ座標:3D化
    Public hral3D As List(Of HariLine3D)  '上段第一スラブ座標:3D化
    Public khpl3D As List(Of HariLine3D)  '下段第一スラブ座標内 基礎梁心線:3D化
    Public khral3D As List(Of HariLine3D)  '上段第一スラブ座標内 基礎梁心線:3D化
    Public hip As List(Of Double) '下段第一スラブ内基礎梁及び山留め内座標
    Public hira As List(Of Double) '上段第一スラブ内基礎梁及び山留め内座標
    Public hipO As List(Of Double) '下段第一スラブ内基礎梁及び山留め外座標
    Public hiraO As List(Of Double) '上段第一スラブ内基礎梁及び山留め外座標
    Public hesgz As List(Of HEElement)
    Public helrz As List(Of HEElement)
    ''' <summary>
    ''' There are three nested levels, each a separate List object. An inner list placed in two
    ''' slots is one object, so a change through either slot shows in both.
    ''' </summary>
    Public jhz As List(Of List(Of List(Of JHZElement)))
    Public whz As List(Of List(Of List(Of WHZElement)))
    Public syl As List(Of Double)
    Public kcp As List(Of Integer)
    Public kcra As List(Of Integer)
    Public pNo As List(Of Integer)
    Public raNo As List(Of Integer)
    Public kc As List(Of List(Of Integer))
    Dim SelPartsIdx As Integer
    Dim SelPntIdx As Integer
    Dim SelPntIdxParts As Integer
    ''' <summary>
    ''' All six extents start at 0. A min or max taken against them also includes the origin unless
    ''' they are first set from a real point.
    ''' </summary>
    Private xmin As Double
    Private xmax As Double
    Private ymin As Double
    Private ymax As Double
    Private zmin As Double
    Private zmax As Double
    '+3D====================================
    Private Fovy As Double
    ''' <summary>
    ''' Vector3d is a value type, so every assignment copies it. These fields start as the zero
    ''' vector, and a camera position equal to the target position gives no view direction.
    ''' </summary>
    Private cameraPos As Vector3d
    Private targetPos As Vector3d
    Private cameraUpVec As Vector3d
    ''' <summary>
    ''' When passed to GL.Light as a position, OpenGL reads four floats. A fourth value of 0 gives a
    ''' directional light and 1 gives a positional one.
    ''' </summary>
    Private lightPos0() As Single
    Private lightPos1() As Single

    ''' <summary>
    ''' Vector2 is single precision, while pan and the camera vectors are double-precision Vector3d.
    ''' </summary>
    Private rotateStart As Vector2
    Private rotateEnd As Vector2
    Private rotateDelta As Vector2
    Private rotateSpeed As Double
    Private autoRotateSpeed As Double
    Private panStart As Vector2
    Private panEnd As Vector2
    Private panDelta As Vector2
    Private pan As Vector3d
    Private dollyStart As Vector2
    Private dollyEnd As Vector2
    Private dollyDelta As Vector2

    ' Rotation interpolation between frames.
    Private phiDelta As Double
    Private thetaDelta As Double

    ''' <summary>
    ''' Starts at 0 until assigned. A scale of zero collapses anything multiplied by it to a single
    ''' point.
    ''' </summary>
    Private drawScale As Double

    ' Whether to view the objects perspectively or orthographically.
    Private cameraType As Integer
    ' Whether to render objects wireframe or shaded.
    Private polygonFill As Integer
    Private polygonLine As Integer

    ' A view frustum of this near width (if this view were used orthographically).
    Private OrthoLeft As Double
    ' A view frustum of this far width (if this view were used orthographically).
    Private OrthoRight As Double
    ' A view frustum of this top height (if this view were used orthographically).
    Private OrthoTop As Double
    ' A view frustrum of this bottom height (if this view were used orthographically).
    Private OrthoBottom As Double
    ' A view frustum of this near depth (if this view were used orthographically).  
    Private OrthoNear As Double
    ' A view frustum of this far depth (if this view were used orthographically).   
    Private OrthoFar As Double
    ' A view magnification of this depth (if this view were used orthographically).  
    Private OrthoZoom As Double

    ' How far you can orbit vertically, upper and lower limits.
    ' Range is 0 to Math.PI radians.
    Private minPolarAngle As Double
    ''' <summary>
    ''' Both limits are in radians. At a polar angle of exactly 0 or π the view direction is
    ''' parallel to a vertical up vector, so a look-at basis built from the two has no defined
    ''' sideways axis.
    ''' </summary>
    Private maxPolarAngle As Double

    ' How close you can dolly in.
    Private minDistance As Double
    ' How far you can dolly out.
    Private maxDistance As Double

    ' How far you can zoom in.
    Private minZoom As Double
    ' How far you can zoom out.
    Private maxZoom As Double

    ''' <summary>
    ''' Starts at 0 until assigned, and while it is 0 a tolerance comparison against it is exact.
    ''' </summary>
    Private EPS As Double
    '+End 3D==================================

    Private CheckListBoxSw As Boolean
    Private MouseState As Integer

    ''' <summary>
    ''' OpenGL reads light and material colours as four RGBA floats, so each of these arrays needs
    ''' at least four elements. They stay Nothing until allocated.
    ''' </summary>
    Private AmbientColor() As Single
    Private DiffuseColor() As Single
    Private SpecularColor() As Single
    Private Ambient1Color() As Single
    Private Diffuse1Color() As Single
    Private Specular1Color() As Single

    Private FarLength As Double
    Private ViewCube_SelectedPartId As Integer
    ''' <summary>
    ''' OpenGL texture names are plain integers, valid only in the context that created them unless
    ''' the contexts share objects. Binding or deleting one while the other GLControl is current
    ''' acts on the wrong context.
    ''' </summary>
    Private Textures As List(Of Integer)
    ''' <summary>
    ''' These are kept apart from cameraPos and targetPos. Because they hold copied values, they do
    ''' not follow the main camera unless they are reassigned after it moves.
    ''' </summary>
    Private ViewCubeCameraPos As Vector3d
    Private ViewCubeTargetPos As Vector3d
End Class
End Namespace
