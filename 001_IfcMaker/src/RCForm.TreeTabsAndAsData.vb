' Keeps the form's tree, tab pages and stored data in step, tidies numeric text box input, and
' copies a loaded shape model from OData into RCData. When a tree node is selected, the open tab's
' controls are first written back to data through ControlToData_Sub. Then the new tab's data is
' loaded and its page is shown, with Tab_No recording which tab is open between calls.
' TextBox_SelMode is shared by the text box MouseDown and Leave handlers, so a box selects all its
' text only on the first click after it gains entry. SystemDataToModelData sizes RCData's lists
' from rck.hrac and rck.hpc, and calls createHInterval and createKCount before the loops that read
' hiraO, hipO and kc.
Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only acts while modelViewFlag is 1, and only when the clicked node's Text matches the page
    ''' that Tab_No already records. In that case it re-selects that page and clears the flag.
    ''' Clicking the node that is already selected does not change the selection, so AfterSelect and
    ''' SwitchTabs do not run for it; this handler covers that case.
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        If modelViewFlag = 1 Then
            If Tab_No = 0 And e.Node.Text = "基本条件" Then
                TabControl2.SelectTab(0)
                modelViewFlag = 0
            ElseIf Tab_No = 1 And e.Node.Text = "法線平行方向梁" Then
                TabControl2.SelectTab(1)
                modelViewFlag = 0
            ElseIf Tab_No = 2 And e.Node.Text = "法線直角方向梁" Then
                TabControl2.SelectTab(2)
                modelViewFlag = 0
            ElseIf Tab_No = 3 And e.Node.Text = "小梁" Then
                TabControl2.SelectTab(3)
                modelViewFlag = 0
            ElseIf Tab_No = 4 And e.Node.Text = "接合部" Then
                TabControl2.SelectTab(4)
                modelViewFlag = 0
            ElseIf Tab_No = 5 And e.Node.Text = "拡幅部" Then
                TabControl2.SelectTab(5)
                modelViewFlag = 0
            ElseIf Tab_No = 6 And e.Node.Text = "ハンチ" Then
                TabControl2.SelectTab(6)
                modelViewFlag = 0
            ElseIf Tab_No = 7 And e.Node.Text = "杭本数" Then
                TabControl2.SelectTab(7)
                modelViewFlag = 0
            ElseIf Tab_No = 8 And e.Node.Text = "杭諸元" Then
                TabControl2.SelectTab(8)
                modelViewFlag = 0
            ElseIf Tab_No = 9 And e.Node.Text = "その他" Then
                TabControl2.SelectTab(9)
                modelViewFlag = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every selection change goes through SwitchTabs, so edits on the page being left are stored
    ''' before the next page is loaded.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        'ノード選択後、すべてのコントロールをTabControl2に入れる 2013/11/26
        SwitchTabs(e.Node)
    End Sub
    ''' <summary>
    ''' Matches the node by Name, not Text. If no name matches, the current page is still saved but
    ''' Tab_No and the shown page stay as they were.
    ''' </summary>
    Private Sub SwitchTabs(ByVal SelectedNode As TreeNode)
        'ノード選択後、すべてのコントロールをTabControl2に入れる 2013/11/26
        '現在のTabNo⇒ControlToData⇒新しいTabNo⇒DataToControl()の順
        ControlToData_Sub()     '現在のタブのコントロールをデータに
        If SelectedNode.Name = "基本条件" Then  'RCHBASE"
            DataToControl_Khn() 'ＤｔｏＣは新しいタブNoのもの
            ' Data is loaded into the controls before the page is selected, so the page never
            ' appears with stale values. Tab_No is set last so the next switch saves this page.
            TabControl2.SelectTab(0)
            Tab_No = 0
        ElseIf SelectedNode.Name = "法線平行方向梁" Then
            DataToControl_HariL()
            TabControl2.SelectTab(1)
            Tab_No = 1
        ElseIf SelectedNode.Name = "法線直角方向梁" Then 'RCHBEND"
            DataToControl_HariB()
            TabControl2.SelectTab(2)
            Tab_No = 2
        ElseIf SelectedNode.Name = "小梁" Then 'RCHSBEAM"
            DataToControl_HariS()
            TabControl2.SelectTab(3)
            Tab_No = 3
        ElseIf SelectedNode.Name = "接合部" Then
            DataToControl_Setsugo()
            TabControl2.SelectTab(4)
            Tab_No = 4
        ElseIf SelectedNode.Name = "拡幅部" Then
            DataToControl_Kakufuku()
            TabControl2.SelectTab(5)
            Tab_No = 5
        ElseIf SelectedNode.Name = "ハンチ" Then 'RCHHANCH"
            DataToControl_Hanti()
            TabControl2.SelectTab(6)
            Tab_No = 6
        ElseIf SelectedNode.Name = "杭本数" Then  'RCHKNUM"
            DataToControl_KuiN()
            TabControl2.SelectTab(7)
            Tab_No = 7
        ElseIf SelectedNode.Name = "杭諸元" Then 'RCHKPARA"
            DataToControl_KuiA()
            TabControl2.SelectTab(8)
            Tab_No = 8
        ElseIf SelectedNode.Name = "その他" Then
            DataToControl_HariKkf()
            TabControl2.SelectTab(9)
            Tab_No = 9
        End If
        ' Gives focus back to the tree so the user can keep moving through nodes with the keyboard
        ' after the page changes.
        TreeView1.Focus()

    End Sub
    ''' <summary>
    ''' Writes the controls of the page numbered by Tab_No back into data. A Tab_No outside 0 to 9
    ''' writes nothing.
    ''' </summary>
    Private Sub ControlToData_Sub()
        If Tab_No = 0 Then
            ControlToData_Khn()
        ElseIf Tab_No = 1 Then
            ControlToData_HariL()
        ElseIf Tab_No = 2 Then
            ControlToData_HariB()
        ElseIf Tab_No = 3 Then
            ControlToData_HariS()
        ElseIf Tab_No = 4 Then
            ControlToData_Setsugo()
        ElseIf Tab_No = 5 Then
            ControlToData_Kakufuku()
        ElseIf Tab_No = 6 Then
            ControlToData_Hanti()
        ElseIf Tab_No = 7 Then
            ControlToData_KuiN()
        ElseIf Tab_No = 8 Then
            ControlToData_KuiA()
        ElseIf Tab_No = 9 Then
            ControlToData_HariKkf()
        End If
    End Sub
    ''' <summary>
    ''' TextBox_SelMode makes the first click after entering a box select all its text, and later
    ''' clicks place the caret as normal. The flag stays True until the Leave handler resets it, and
    ''' it is shared by every box listed here.
    ''' </summary>
    Private Sub TxtAllL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtTobanKB.MouseDown, TxtTnbGL.MouseDown, TxtTnbKB.MouseDown, TxtTobanT.MouseDown, TxtTobanTH.MouseDown, TxtHosouT.MouseDown, TxtcntHariL.MouseDown, TxtcntHariB.MouseDown, TxtAllL.MouseDown, TxtAllB.MouseDown, TxtHariLH.MouseDown, TxtStg06.MouseDown, TxtStg05.MouseDown, TxtStg04.MouseDown, TxtStg03.MouseDown, TxtStg02.MouseDown, TxtStg01.MouseDown, TxtHanti01.MouseDown, TxtHariS07.MouseDown, TxtHariS06.MouseDown, TxtHariS05.MouseDown, TxtHariS04.MouseDown, TxtHariS03.MouseDown, TxtHariS02.MouseDown, TxtHariS00.MouseDown, TxtHariS01.MouseDown, TxtHariBH.MouseDown, TxtShobanT01.MouseDown, TxtShobanT05.MouseDown, TxtShobanT04.MouseDown, TxtShobanT03.MouseDown, TxtShobanT02.MouseDown, TxtHanti02.MouseDown, TxtShobanT.MouseDown, TxtTobanB.MouseDown
        'TextBoxのフォーカスを得た時に文字全体を選択する 2013/11/18
        If TextBox_SelMode = True Then Exit Sub
        With CType(sender, TextBox)
            .SelectAll()
        End With
        TextBox_SelMode = True
    End Sub
    ''' <summary>
    ''' Normalises the text on leaving a box. Val keeps only the leading number, so non-numeric text
    ''' becomes "0". The two beam count boxes are formatted as whole numbers and capped at 20. The
    ''' two KB boxes get two decimals, and every other box gets three. For example, "25" becomes
    ''' "20" after a message, "3.7" in a count box becomes "4", and "12.34567" in a plain box
    ''' becomes "12.346".
    ''' </summary>
    Private Sub TxtAllL_Leave(sender As Object, e As EventArgs) Handles TxtTobanKB.Leave, TxtTnbGL.Leave, TxtTnbKB.Leave, TxtTobanT.Leave, TxtTobanTH.Leave, TxtHosouT.Leave, TxtcntHariL.Leave, TxtcntHariB.Leave, TxtAllL.Leave, TxtAllB.Leave, TxtHariLH.Leave, TxtStg06.Leave, TxtStg05.Leave, TxtStg04.Leave, TxtStg03.Leave, TxtStg02.Leave, TxtStg01.Leave, TxtHanti01.Leave, TxtHanti02.Leave, TxtHariS07.Leave, TxtHariS06.Leave, TxtHariS05.Leave, TxtHariS04.Leave, TxtHariS03.Leave, TxtHariS02.Leave, TxtHariS00.Leave, TxtHariS01.Leave, TxtHariBH.Leave, TxtShobanT01.Leave, TxtShobanT05.Leave, TxtShobanT04.Leave, TxtShobanT03.Leave, TxtShobanT02.Leave, TxtShobanT.Leave, TxtTobanB.Leave
        If CType(sender, TextBox).Name = "TxtcntHariB" Or CType(sender, TextBox).Name = "TxtcntHariL" Then
            CType(sender, TextBox).Text = Format(Val(CType(sender, TextBox).Text), "0")
            Dim tHairyo As Integer = 0
            ' TryParse always succeeds here, because the Format call just above leaves a
            ' whole-number string.
            If Integer.TryParse(CType(sender, TextBox).Text, tHairyo) Then
                If tHairyo > 20 Then
                    Dim MsgBox1 As New MessageBoxEX("梁数チェック", "梁数の最大値は「20」となっています。" + vbCrLf + "入力値を「20」に変更します。")
                    MsgBox1.ShowDialog()
                    MsgBox1.Dispose()
                    CType(sender, TextBox).Text = "20"
                End If
            End If
        ElseIf CType(sender, TextBox).Name = "TxtTnbKB" Or CType(sender, TextBox).Name = "TxtTobanKB" Then
            CType(sender, TextBox).Text = Format(Val(CType(sender, TextBox).Text), "0.00")
        Else
            CType(sender, TextBox).Text = Format(Val(CType(sender, TextBox).Text), "0.000")
        End If
        ' Resets the flag so the next box entered will select all its text on its first click.
        TextBox_SelMode = False
    End Sub
    Private Sub SystemDataToModelData()
        Dim MsBx As MessageBoxEX
        ' When OData has no rck part, a message is shown and the method returns before any of
        ' RCData is touched.
        If OData.rck Is Nothing Then
            MsBx = New MessageBoxEX("ファイルエラー", "RC横桟橋以外の形状データが読み込まれました。" + System.Environment.NewLine + "別の画面を表示します。")
            MsBx.ShowDialog()
            MsBx.Dispose()
            Exit Sub
        End If

        Dim Pinside As Double
        Dim PedgeRAS As Double
        Dim PedgeRAG As Double
        Dim PedgePL As Double
        Dim PedgePR As Double
        RCData.rck.js = CalMarume.marume(OData.rck.js, 2) '単位(軸吐出し量:マイナスは含まれないため考慮する必要無し)
        RCData.rck.pvm = CalMarume.marume(OData.rck.pvm, 3) '単位を「m」へ(軸吐出し量:マイナスは含まれないため考慮する必要無し)
        RCData.rck.jw = CalMarume.marume(OData.rck.jw, 3) '単位を「m」へ
        RCData.rck.jl = CalMarume.marume(OData.rck.jl, 3) '単位を「m」へ
        RCData.rck.hrac = OData.rck.hrac
        RCData.rck.hpc = OData.rck.hpc

        ' Each distance has rck.pvm subtracted and is then clamped at zero. For example, inside
        ' 0.3 with pvm 0.5 gives -0.2, which is stored as 0.
        Pinside = OData.sb.inside - OData.rck.pvm : If Pinside < 0 Then Pinside = 0
        PedgeRAS = OData.sb.edgeRAS - OData.rck.pvm : If PedgeRAS < 0 Then PedgeRAS = 0
        PedgeRAG = OData.sb.edgeRAG - OData.rck.pvm : If PedgeRAG < 0 Then PedgeRAG = 0
        PedgePL = OData.sb.edgePL - OData.rck.pvm : If PedgePL < 0 Then PedgePL = 0
        PedgePR = OData.sb.edgePR - OData.rck.pvm : If PedgePR < 0 Then PedgePR = 0

        ' base and inside both receive the same adjusted inside distance. base is used later in
        ' the beam height formula.
        RCData.sb.base = CalMarume.marume(Pinside, 3) '単位を「m」へ/軸線からの吐出し量を考慮 2013/11/05
        RCData.sb.inside = CalMarume.marume(Pinside, 3) '単位を「m」へ/軸線からの吐出し量を考慮 2013/11/05
        RCData.sb.edgeRAS = CalMarume.marume(PedgeRAS, 3) '単位を「m」へ/軸線からの吐出し量を考慮 2013/11/05
        RCData.sb.edgeRAG = CalMarume.marume(PedgeRAG, 3) '単位を「m」へ/軸線からの吐出し量を考慮 2013/11/05
        RCData.sb.edgePL = CalMarume.marume(PedgePL, 3) '単位を「m」へ/軸線からの吐出し量を考慮 2013/11/05
        RCData.sb.edgePR = CalMarume.marume(PedgePR, 3) '単位を「m」へ/軸線からの吐出し量を考慮 2013/11/05
        ' あが～な チェック 2013.12.26
        If RCData.sb.inside = RCData.sb.edgeRAS And RCData.sb.edgeRAS = RCData.sb.edgeRAG And RCData.sb.edgeRAG = RCData.sb.edgePL And RCData.sb.edgePL = RCData.sb.edgePR Then
            RCData.sb.sSW = 0 '0:岸壁全長に渡って前面法線からの距離が一定
        Else
            If RCData.sb.inside > 0 And RCData.sb.edgeRAS = 0 And RCData.sb.edgeRAG = 0 And RCData.sb.edgePL = 0 And RCData.sb.edgePR = 0 Then
                RCData.sb.sSW = 0 '0:岸壁全長に渡って前面法線からの距離が一定
            Else
                RCData.sb.sSW = 1 '1:岸壁全長に渡って前面法線からの距離が異なる(2013.12.26)
            End If
        End If

        RCData.rck.ho = CalMarume.marume(OData.rck.ho, 3) '単位を「m」へ
        RCData.rck.how = CalMarume.marume(OData.rck.how, 3) '単位を「m」へ
        RCData.rck.hos = CalMarume.marume(OData.rck.hos, 2) '単位を「m」へ
        RCData.rck.pvmho = CalMarume.marume(OData.rck.pvmho, 3) '単位を「m」へ

        RCData.rch.name = OData.rch.name
        RCData.rch.kind = OData.rch.kind
        RCData.rch.design = OData.rch.design

        RCData.rch.jt = CalMarume.marume(OData.rch.jt, 3) '単位を「m」へ
        RCData.rch.jle = CalMarume.marume(OData.rch.jle, 3) '単位を「m」へ
        RCData.rch.wl = CalMarume.marume(OData.rch.wl, 3) '単位を「m」へ
        RCData.rch.sbf = CalMarume.marume(OData.rch.sbf, 3) '単位を「m」へ
        RCData.rch.sbb = CalMarume.marume(OData.rch.sbb, 3) '単位を「m」へ
        RCData.rch.lgs = CalMarume.marume(OData.rch.lgs, 3) '単位を「m」へ
        RCData.rch.lge = CalMarume.marume(OData.rch.lge, 3) '単位を「m」へ

        '以降の変数は、ローカル変数で宣言されている。RCData での初期化は、不要と考えた
        RCData.hr.hra.hras.hraw = New List(Of Double)
        RCData.hr.hra.hras.hraw.Clear()
        RCData.hr.hra.hras.hral = New List(Of Double)
        RCData.hr.hra.hras.hral.Clear()
        RCData.hr.hra.hras.hrah = New List(Of Double)
        RCData.hr.hra.hras.hrah.Clear()
        RCData.rck.kira = New List(Of Double)
        RCData.rck.kira.Clear()

        ' RAW starts at 1 and drops to 0 at the first index where the simple width list hras.hraw
        ' holds a positive value. The check needs OData's hras.hraw to have at least hrac entries.
        RCData.hr.hra.hariRASW = 0 '0:一定 
        Dim RAW As Integer = 1
        For i As Integer = 0 To RCData.rck.hrac - 1
            If OData.hr.hra.hras.hraw(i) > 0 Then
                RAW = 0
                Exit For
            End If
        Next
        ' Runs before the loop below, which reads hiraO for every index. The later pile loop also
        ' reads hipO.
        Call createHInterval(OData)
        For i As Integer = 0 To RCData.rck.hrac - 1
            If RAW = 0 Then
                ' Height used whenever RAW is 0. For example, jt 3.0, jle 0.5, base 1.0 and pvm
                ' 0.2 give 1.3, and that same value is added for every index.
                Dim WRAHA As Double = RCData.rch.jt - RCData.rch.jle - RCData.sb.base - RCData.rck.pvm
                RCData.hr.hra.hras.hraw.Add(CalMarume.marume(OData.hr.hra.hras.hraw(i), 3))
                RCData.hr.hra.hras.hral.Add(0)
                RCData.hr.hra.hras.hrah.Add(CalMarume.marume(WRAHA, 3))
                RCData.rck.kira.Add(CalMarume.marume(hiraO(i), 3))
            Else
                ' When RAW is 1, each index reads the first entry of its own hraa.hrah list. An
                ' empty list yields zeros, and a zero width or height in the first entry is also
                ' kept as 0. hral is always 0, and kira is filled the same way in every branch.
                If OData.hr.hra.hraa.hrah(i).hrahe.Count = 0 Then
                    RCData.hr.hra.hras.hraw.Add(0)
                    RCData.hr.hra.hras.hral.Add(0)
                    RCData.hr.hra.hras.hrah.Add(0)
                    RCData.rck.kira.Add(CalMarume.marume(hiraO(i), 3))
                Else
                    If OData.hr.hra.hraa.hrah(i).hrahe(0).hrahew = 0 Then
                        RCData.hr.hra.hras.hraw.Add(0)  '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                    Else
                        RCData.hr.hra.hras.hraw.Add(CalMarume.marume(OData.hr.hra.hraa.hrah(i).hrahe(0).hrahew, 3))
                    End If

                    RCData.hr.hra.hras.hral.Add(0)
                    If OData.hr.hra.hraa.hrah(i).hrahe(0).hraheh = 0 Then
                        RCData.hr.hra.hras.hrah.Add(0)  '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
                    Else
                        RCData.hr.hra.hras.hrah.Add(CalMarume.marume(OData.hr.hra.hraa.hrah(i).hrahe(0).hraheh, 3))
                    End If
                    RCData.rck.kira.Add(CalMarume.marume(hiraO(i), 3))
                End If
            End If
        Next
        RCData.hr.hp.hps.hpw = New List(Of Double)
        RCData.hr.hp.hps.hpw.Clear()
        RCData.hr.hp.hps.hpl = New List(Of Double)
        RCData.hr.hp.hps.hpl.Clear()
        RCData.hr.hp.hps.hph = New List(Of Double)
        RCData.hr.hp.hps.hph.Clear()
        RCData.rck.kip = New List(Of Double)
        RCData.rck.kip.Clear()

        RCData.hr.hp.hariPSW = 0 '0:一定
        Dim PAW As Integer = 1
        ' The same rule as the RAW check is applied to the pile-direction widths: PAW becomes 0 at
        ' the first positive hps.hpw value, and reads need at least hpc entries.
        For i As Integer = 0 To RCData.rck.hpc - 1
            If OData.hr.hp.hps.hpw(i) > 0 Then
                PAW = 0
                Exit For
            End If
        Next

        For i As Integer = 0 To RCData.rck.hpc - 1
            If PAW = 0 Then
                Dim WRAHA As Double = RCData.rch.jt - RCData.rch.jle - RCData.sb.base - RCData.rck.pvm
                RCData.hr.hp.hps.hpw.Add(CalMarume.marume(OData.hr.hp.hps.hpw(i), 3))
                RCData.hr.hp.hps.hpl.Add(0)
                RCData.hr.hp.hps.hph.Add(CalMarume.marume(WRAHA, 3))
                RCData.rck.kip.Add(CalMarume.marume(hipO(i), 3))

            Else
                ' When PAW is 1, each index takes its width and height from the first hphe entry
                ' of hpa.hph(i). An empty list, or a zero value, gives 0.
                If OData.hr.hp.hpa.hph(i).hphe.Count = 0 Then
                    RCData.hr.hp.hps.hpw.Add(0)
                    RCData.hr.hp.hps.hpl.Add(0)
                    RCData.hr.hp.hps.hph.Add(0)
                    RCData.rck.kip.Add(CalMarume.marume(hipO(i), 3))
                Else
                    If OData.hr.hp.hpa.hph(i).hphe(0).hphew = 0 Then
                        RCData.hr.hp.hps.hpw.Add(0)  '杭幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                    Else
                        RCData.hr.hp.hps.hpw.Add(CalMarume.marume(OData.hr.hp.hpa.hph(i).hphe(0).hphew, 3))
                    End If
                    RCData.hr.hp.hps.hpl.Add(0)
                    If OData.hr.hp.hpa.hph(i).hphe(0).hpheh = 0 Then
                        RCData.hr.hp.hps.hph.Add(0)  '杭高　rck.kihaを参照し、杭高が決定したタイミングで設定する
                    Else
                        RCData.hr.hp.hps.hph.Add(CalMarume.marume(OData.hr.hp.hpa.hph(i).hphe(0).hpheh, 3))
                    End If
                    RCData.rck.kip.Add(CalMarume.marume(hipO(i), 3))
                End If
            End If
        Next
        ' The lk and rk width and height pairs come from the simple record when RAW is 0, and
        ' otherwise from hraa.hrak entries 0 and 1. A nonzero kk flag on the source zeroes the
        ' pair. The else branch needs hrak to hold at least two entries, each with at least one
        ' hrake entry.
        If RAW = 0 Then
            If OData.hr.hra.hras.hralkk = 0 Then
                RCData.hr.hra.hras.hralkw = CalMarume.marume(OData.hr.hra.hras.hralkw, 3)  '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                RCData.hr.hra.hras.hralkh = CalMarume.marume(OData.hr.hra.hras.hralkh, 3)  '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            Else
                RCData.hr.hra.hras.hralkw = 0
                RCData.hr.hra.hras.hralkh = 0
            End If
            If OData.hr.hra.hras.hrarkk = 0 Then
                RCData.hr.hra.hras.hrarkw = CalMarume.marume(OData.hr.hra.hras.hrarkw, 3)  '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                RCData.hr.hra.hras.hrarkh = CalMarume.marume(OData.hr.hra.hras.hrarkh, 3)  '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            Else
                RCData.hr.hra.hras.hrarkw = 0
                RCData.hr.hra.hras.hrarkh = 0
            End If
        Else
            If OData.hr.hra.hraa.hrak(0).hrakk = 0 Then
                RCData.hr.hra.hras.hralkw = CalMarume.marume(OData.hr.hra.hraa.hrak(0).hrake(0).hrakew, 3)  '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                RCData.hr.hra.hras.hralkh = CalMarume.marume(OData.hr.hra.hraa.hrak(0).hrake(0).hrakeh, 3)  '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            Else
                RCData.hr.hra.hras.hralkw = 0
                RCData.hr.hra.hras.hralkh = 0
            End If
            If OData.hr.hra.hraa.hrak(1).hrakk = 0 Then
                RCData.hr.hra.hras.hrarkw = CalMarume.marume(OData.hr.hra.hraa.hrak(1).hrake(0).hrakew, 3)  '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                RCData.hr.hra.hras.hrarkh = CalMarume.marume(OData.hr.hra.hraa.hrak(1).hrake(0).hrakeh, 3)  '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            Else
                RCData.hr.hra.hras.hrarkw = 0
                RCData.hr.hra.hras.hrarkh = 0
            End If
        End If
        ' This block follows the same rule for the pile direction, keyed on PAW, and reads hpa.hpk
        ' entries 0 and 1 in the else branch.
        If PAW = 0 Then
            If OData.hr.hp.hps.hplkk = 0 Then
                RCData.hr.hp.hps.hplkw = CalMarume.marume(OData.hr.hp.hps.hplkw, 3)  '杭幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                RCData.hr.hp.hps.hplkh = CalMarume.marume(OData.hr.hp.hps.hplkh, 3)  '杭高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            Else
                RCData.hr.hp.hps.hplkw = 0
                RCData.hr.hp.hps.hplkh = 0
            End If
            If OData.hr.hp.hps.hprkk = 0 Then
                RCData.hr.hp.hps.hprkw = CalMarume.marume(OData.hr.hp.hps.hprkw, 3)  '杭幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                RCData.hr.hp.hps.hprkh = CalMarume.marume(OData.hr.hp.hps.hprkh, 3)  '杭高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            Else
                RCData.hr.hp.hps.hprkw = 0
                RCData.hr.hp.hps.hprkh = 0
            End If
        Else
            If OData.hr.hp.hpa.hpk(0).hpkk = 0 Then
                RCData.hr.hp.hps.hplkw = CalMarume.marume(OData.hr.hp.hpa.hpk(0).hpke(0).hpkew, 3)  '杭幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                RCData.hr.hp.hps.hplkh = CalMarume.marume(OData.hr.hp.hpa.hpk(0).hpke(0).hpkeh, 3)  '杭高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            Else
                RCData.hr.hp.hps.hplkw = 0
                RCData.hr.hp.hps.hplkh = 0
            End If
            If OData.hr.hp.hpa.hpk(1).hpkk = 0 Then
                RCData.hr.hp.hps.hprkw = CalMarume.marume(OData.hr.hp.hpa.hpk(1).hpke(0).hpkew, 3)  '杭幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
                RCData.hr.hp.hps.hprkh = CalMarume.marume(OData.hr.hp.hpa.hpk(1).hpke(0).hpkeh, 3)  '杭高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            Else
                RCData.hr.hp.hps.hprkw = 0
                RCData.hr.hp.hps.hprkh = 0
            End If
        End If

        '接合部に関するデータ設定(2013/12/16以降)
        RCData.hr.hh.jhh.hhaSW = 0 '0:一定
        ' Builds an hrac by hpc grid of joint entries, all set to zero. For example, hrac 3 and
        ' hpc 4 give 3 lists of 4 entries each.
        RCData.hr.hh.jhh.hha.jhra = New List(Of HariHJHAdvRA)
        For i As Integer = 0 To RCData.rck.hrac - 1
            RCData.hr.hh.jhh.hha.jhra.Add(New HariHJHAdvRA)
            RCData.hr.hh.jhh.hha.jhra(i).jhe = New List(Of HariHJE2)
            For j As Integer = 0 To RCData.rck.hpc - 1
                RCData.hr.hh.jhh.hha.jhra(i).jhe.Add(New HariHJE2)
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).js = 0
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jg = 0
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jl = 0
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jr = 0
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jk = 0
            Next
        Next

        RCData.hr.hh.jo.hhb.jhpk.jp = 0
        RCData.hr.hh.jo.hhb.jhpk.jp = 0
        RCData.hr.hh.jo.hhb.jhpk.jra = 0
        RCData.hr.hh.jo.hhb.jhpk.jra = 0
        ' Each of the three joint records gets zero values and is marked ErrorType.RequiredInput,
        ' so it is flagged as still needing input.
        RCData.hr.hh.jo.hhb.jhpk.jk = ErrorType.RequiredInput

        RCData.hr.hh.jo.hhb.jhrak.jp = 0
        RCData.hr.hh.jo.hhb.jhrak.jp = 0
        RCData.hr.hh.jo.hhb.jhrak.jra = 0
        RCData.hr.hh.jo.hhb.jhrak.jra = 0
        RCData.hr.hh.jo.hhb.jhrak.jk = ErrorType.RequiredInput

        RCData.hr.hh.jo.hhb.jkk.jp = 0
        RCData.hr.hh.jo.hhb.jkk.jp = 0
        RCData.hr.hh.jo.hhb.jkk.jra = 0
        RCData.hr.hh.jo.hhb.jkk.jra = 0
        RCData.hr.hh.jo.hhb.jkk.jk = ErrorType.RequiredInput

        RCData.hr.hk.hkSW = 0  '0:一定
        ' Builds a second hrac by hpc grid of zeroed entries under hr.hk, shaped like the joint
        ' grid above.
        RCData.hr.hk.hkra = New List(Of HariHKRA)
        For i As Integer = 0 To RCData.rck.hrac - 1
            RCData.hr.hk.hkra.Add(New HariHKRA)
            RCData.hr.hk.hkra(i).hkp = New List(Of HariHKRAP)
            For j As Integer = 0 To RCData.rck.hpc - 1
                RCData.hr.hk.hkra(i).hkp.Add(New HariHKRAP)
                RCData.hr.hk.hkra(i).hkp(j).ks = 0
                RCData.hr.hk.hkra(i).hkp(j).kg = 0
                RCData.hr.hk.hkra(i).hkp(j).kl = 0
                RCData.hr.hk.hkra(i).hkp(j).kr = 0
                RCData.hr.hk.hkra(i).hkp(j).kh = 0
                RCData.hr.hk.hkra(i).hkp(j).kk = 0
            Next
        Next

        ' These values are taken from OData only when PAW is 0; otherwise they are zero.
        If PAW = 0 Then
            RCData.hr.hh.hh.hhb.hp.hw = CalMarume.marume(OData.hr.hh.hh.hhb.hp.hw, 3) '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
            RCData.hr.hh.hh.hhb.hp.hh = CalMarume.marume(OData.hr.hh.hh.hhb.hp.hh, 3) '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            RCData.hr.hh.hh.hhb.hra.hw = CalMarume.marume(OData.hr.hh.hh.hhb.hp.hw, 3) '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
            RCData.hr.hh.hh.hhb.hra.hh = CalMarume.marume(OData.hr.hh.hh.hhb.hp.hh, 3) '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
        Else
            RCData.hr.hh.hh.hhb.hp.hw = 0  '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
            RCData.hr.hh.hh.hhb.hp.hh = 0  '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
            RCData.hr.hh.hh.hhb.hra.hw = 0  '梁幅　rck.kihaを参照し、杭幅が決定したタイミングで設定する
            RCData.hr.hh.hh.hhb.hra.hh = 0  '梁高　rck.kihaを参照し、杭高が決定したタイミングで設定する
        End If
        ' chk is cleared and all six hhi switches are set to 1.
        RCData.hr.hh.hh.chk = 0
        RCData.hr.hh.hh.hhi.hi = 1
        RCData.hr.hh.hh.hhi.hs = 1
        RCData.hr.hh.hh.hhi.hg = 1
        RCData.hr.hh.hh.hhi.hr = 1
        RCData.hr.hh.hh.hhi.hl = 1
        RCData.hr.hh.hh.hhi.h4 = 1

        RCData.os.hk.hno = 0
        RCData.os.hk.kw = 0

        ' Runs before the loop below, which reads kc(i)(j) for every cell of the hrac by hpc grid.
        Call createKCount(OData)
        RCData.ki.kc.kcp = New List(Of KuiCP)
        For i As Integer = 0 To RCData.rck.hrac - 1
            RCData.ki.kc.kcp.Add(New KuiCP)
            RCData.ki.kc.kcp(i).kcpra = New List(Of KuiCPRA)
            For j As Integer = 0 To RCData.rck.hpc - 1
                RCData.ki.kc.kcp(i).kcpra.Add(New KuiCPRA)
                RCData.ki.kc.kcp(i).kcpra(j).kcc = kc(i)(j)
            Next
        Next
        ' hatsuban is the running index of the entry just added, so it equals i * kpc + j. For
        ' example, with kpc 3, i 1 and j 2, it is 5.
        Dim hatsuban As Integer = 0
        RCData.ki.kp.kpe = New List(Of KuiPE)
        ' These loops use OData's krac and kpc counts, not RCData's hrac and hpc.
        For i As Integer = 0 To OData.rck.krac - 1
            For j As Integer = 0 To OData.rck.kpc - 1
                RCData.ki.kp.kpe.Add(New KuiPE)

                ' When kpSW is 0, every column j copies the values of kpp(0), so one shared record
                ' is repeated across all columns. Otherwise column j reads its own kpp(j). In both
                ' cases kps is fixed at 1 and kbl at 0.
                If OData.ki.kp.kpSW = 0 Then
                    RCData.ki.kp.kpe(hatsuban).kbno = raNo(i)

                    RCData.ki.kp.kpe(hatsuban).klno = pNo(j)

                    RCData.ki.kp.kpe(hatsuban).kx = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kx, 3)
                    RCData.ki.kp.kpe(hatsuban).ky = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).ky, 3)
                    RCData.ki.kp.kpe(hatsuban).kz = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kz, 3)
                    RCData.ki.kp.kpe(hatsuban).kps = 1
                    RCData.ki.kp.kpe(hatsuban).kbl = 0
                    RCData.ki.kp.kpe(hatsuban).kk1 = OData.ki.kp.kpp(0).kppra(i).kk1
                    RCData.ki.kp.kpe(hatsuban).kl = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kl, 3)
                    RCData.ki.kp.kpe(hatsuban).kia = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kia, 3)
                    RCData.ki.kp.kpe(hatsuban).kiad = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kiad, 3)
                    RCData.ki.kp.kpe(hatsuban).kd = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kd, 1)
                    RCData.ki.kp.kpe(hatsuban).kt1 = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kt1, 1)
                    RCData.ki.kp.kpe(hatsuban).kjl = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kjl, 3)
                    RCData.ki.kp.kpe(hatsuban).kk2 = OData.ki.kp.kpp(0).kppra(i).kk2
                    RCData.ki.kp.kpe(hatsuban).kt2 = CalMarume.marume(OData.ki.kp.kpp(0).kppra(i).kt2, 1)
                Else

                    RCData.ki.kp.kpe(hatsuban).kbno = raNo(i)

                    RCData.ki.kp.kpe(hatsuban).klno = pNo(j)
                    RCData.ki.kp.kpe(hatsuban).kx = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kx, 3)
                    RCData.ki.kp.kpe(hatsuban).ky = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).ky, 3)
                    RCData.ki.kp.kpe(hatsuban).kz = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kz, 3)
                    RCData.ki.kp.kpe(hatsuban).kps = 1
                    RCData.ki.kp.kpe(hatsuban).kbl = 0
                    RCData.ki.kp.kpe(hatsuban).kk1 = OData.ki.kp.kpp(j).kppra(i).kk1
                    RCData.ki.kp.kpe(hatsuban).kl = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kl, 3)
                    RCData.ki.kp.kpe(hatsuban).kia = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kia, 3)
                    RCData.ki.kp.kpe(hatsuban).kiad = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kiad, 3)
                    RCData.ki.kp.kpe(hatsuban).kd = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kd, 1)
                    RCData.ki.kp.kpe(hatsuban).kt1 = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kt1, 1)
                    RCData.ki.kp.kpe(hatsuban).kjl = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kjl, 3)
                    RCData.ki.kp.kpe(hatsuban).kk2 = OData.ki.kp.kpp(j).kppra(i).kk2
                    RCData.ki.kp.kpe(hatsuban).kt2 = CalMarume.marume(OData.ki.kp.kpp(j).kppra(i).kt2, 1)
                End If
                hatsuban += 1
            Next
        Next
        ' Sorts by kbno, then by klno when kbno is equal. For example, entries (2,1), (1,3) and
        ' (1,2) end up ordered (1,2), (1,3), (2,1). The differences are converted with CInt before
        ' use as the comparison result.
        RCData.ki.kp.kpe.Sort(Function(a, b) If(CInt(a.kbno - b.kbno) = 0, CInt(a.klno - b.klno), CInt(a.kbno - b.kbno)))


    End Sub

End Class
End Namespace
