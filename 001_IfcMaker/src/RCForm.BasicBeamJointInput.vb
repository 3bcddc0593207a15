' Reads the basic-dimension, beam and joint inputs of RCForm from its text boxes, check boxes and
' grids into the form's shared fields. It also swaps hint text and pictures as the user moves over
' those controls. ControlToData_Khn parses the overall sizes and beam counts and resizes HariL,
' HariB, Stg, Kkf and KuiN to match. ControlToData_HariL, ControlToData_HariB and
' ControlToData_Setsugo then loop over those lists by grid row, so they depend on that resize
' having run. Beam positions come from the entered pitches and the totals AllL and AllB, and the
' CellValueChanged handlers recompute the remaining end spacing live.
Option Strict Off
Option Explicit On
Imports AECLicense2

Namespace IfcMaker
Partial Public Class RCForm
    Inherits Form

    ''' <summary>
    ''' Parses the basic inputs, then grows or shrinks every per-beam collection to the new counts.
    ''' Entries at surviving indexes are kept and fresh defaults are appended.
    ''' </summary>
    Private Sub ControlToData_Khn()
        Dim i As Integer
        Dim oldHariLcnt As Integer
        Dim oldHariBcnt As Integer

        ' Snapshot taken before the text boxes overwrite cntHariL and cntHariB; every resize block
        ' below compares the new counts against these.
        oldHariLcnt = cntHariL
        oldHariBcnt = cntHariB

        ' Val returns 0 for empty or non-numeric text and reads only a leading number, so bad
        ' input becomes 0 rather than raising an error.
        AllL = Val(TxtAllL.Text)
        AllB = Val(TxtAllB.Text)
        cntHariL = Val(TxtcntHariL.Text)
        cntHariB = Val(TxtcntHariB.Text)
        TnbGL = Val(TxtTnbGL.Text)
        ' The gradient is entered as a percentage and stored as a ratio, e.g. 1.5 becomes 0.015;
        ' TobanKb below is handled the same way.
        TnbKb = Val(TxtTnbKB.Text) / 100
        HosouT = Val(TxtHosouT.Text)
        TobanT = Val(TxtTobanT.Text)
        TobanB = Val(TxtTobanB.Text)
        TobanTH = Val(TxtTobanTH.Text)
        TobanKb = Val(TxtTobanKB.Text) / 100
        'キャンバー
        ShobanT = Val(TxtShobanT.Text)
        ' ShobanT2 slots 0 to 4 match the hints for TxtShobanT01 to 05: inside, sea side, land
        ' side, left side, right side.
        ShobanT2(0) = Val(TxtShobanT01.Text)
        ShobanT2(1) = Val(TxtShobanT02.Text)
        ShobanT2(2) = Val(TxtShobanT03.Text)
        ShobanT2(3) = Val(TxtShobanT04.Text)
        ShobanT2(4) = Val(TxtShobanT05.Text)

        ' IIf returns Object; with Option Strict Off it converts to the numeric switch, 1 when the
        ' checkbox is ticked and 0 otherwise.
        ShobanSw = IIf(ChkBoxShoban.Checked, 1, 0)

        ' HariL follows cntHariB and HariB follows cntHariL, the pairing used throughout this
        ' method. Removal walks from the last index down, so each RemoveAt hits an index that
        ' still exists.
        If cntHariB > oldHariBcnt Then
            For i = oldHariBcnt To cntHariB - 1
                HariL.Add(New HariInfo)
            Next
        ElseIf cntHariB < oldHariBcnt Then
            For i = oldHariBcnt - 1 To cntHariB Step -1
                HariL.RemoveAt(i)
            Next
        End If

        If cntHariL > oldHariLcnt Then
            For i = oldHariLcnt To cntHariL - 1
                HariB.Add(New HariInfo)
            Next
        ElseIf cntHariL < oldHariLcnt Then
            For i = oldHariLcnt - 1 To cntHariL Step -1
                HariB.RemoveAt(i)
            Next
        End If

        ' Stg is a cntHariB by cntHariL table. New outer rows first get oldHariLcnt cells so the
        ' column pass below can treat every row alike. For example, going from 2x3 to 4x2 adds
        ' rows 2 and 3 with 3 cells each, then the shrink pass removes index 2 from all 4 rows,
        ' leaving 4x2.
        If cntHariB > oldHariBcnt Then
            For i = oldHariBcnt To cntHariB - 1
                Stg.Add(New List(Of SetsugoInfo))
                For j = 0 To oldHariLcnt - 1
                    Stg(i).Add(New SetsugoInfo)
                Next
            Next
        ElseIf cntHariB < oldHariBcnt Then
            For i = oldHariBcnt - 1 To cntHariB Step -1
                Stg.RemoveAt(i)
            Next
        End If
        ' The column pass runs over the new row count. Rows added above already hold oldHariLcnt
        ' cells, so growth starts from each row's own Count.
        If cntHariL > oldHariLcnt Then
            For i = 0 To cntHariB - 1
                Dim n As Integer = Stg(i).Count
                For j = n To cntHariL - 1
                    Stg(i).Add(New SetsugoInfo)
                Next
            Next
        ElseIf cntHariL < oldHariLcnt Then
            For i = 0 To cntHariB - 1
                For j = oldHariLcnt - 1 To cntHariL Step -1
                    Stg(i).RemoveAt(j)
                Next
            Next
        Else
            ' With the column count unchanged, rows added above already have cntHariL cells, so
            ' this loop only tops up a new row that is short.
            For i = oldHariBcnt To cntHariB - 1
                For j = Stg(i).Count To cntHariL - 1
                    Stg(i).Add(New SetsugoInfo)
                Next
            Next
        End If

        ' Kkf is resized by the same two passes as Stg, with KakufukuInfo cells.
        If cntHariB > oldHariBcnt Then
            For i = oldHariBcnt To cntHariB - 1
                Kkf.Add(New List(Of KakufukuInfo))
                For j = 0 To oldHariLcnt - 1
                    Kkf(i).Add(New KakufukuInfo)
                Next
            Next
        ElseIf cntHariB < oldHariBcnt Then
            For i = oldHariBcnt - 1 To cntHariB Step -1
                Kkf.RemoveAt(i)
            Next
        End If
        If cntHariL > oldHariLcnt Then
            For i = 0 To cntHariB - 1
                Dim n As Integer = Kkf(i).Count
                For j = n To cntHariL - 1
                    Kkf(i).Add(New KakufukuInfo)
                Next
            Next
        ElseIf cntHariL < oldHariLcnt Then
            For i = 0 To cntHariB - 1
                For j = oldHariLcnt - 1 To cntHariL Step -1
                    Kkf(i).RemoveAt(j)
                Next
            Next
        Else
            For i = oldHariBcnt To cntHariB - 1
                For j = Kkf(i).Count To cntHariL - 1
                    Kkf(i).Add(New KakufukuInfo)
                Next
            Next
        End If

        ' Cleared before the KuiN resize; it ends True only if either count changed.
        cntHariChangeFlag = False

        If cntHariB > oldHariBcnt Then
            For i = oldHariBcnt To cntHariB - 1
                ' New pile-count cells default to 1, both here and in the column pass.
                KuiN.Add(New List(Of Integer))
                For j = 0 To oldHariLcnt - 1
                    KuiN.Item(i).Add(1)
                Next
            Next
            cntHariChangeFlag = True
        ElseIf cntHariB < oldHariBcnt Then
            For i = oldHariBcnt - 1 To cntHariB Step -1
                KuiN.RemoveAt(i)
            Next
            cntHariChangeFlag = True
        End If
        If cntHariL > oldHariLcnt Then
            For i = 0 To cntHariB - 1
                Dim n As Integer = KuiN(i).Count
                For j = n To cntHariL - 1
                    KuiN(i).Add(1)
                Next
            Next
            cntHariChangeFlag = True
        ElseIf cntHariL < oldHariLcnt Then
            For i = 0 To cntHariB - 1
                For j = oldHariLcnt - 1 To cntHariL Step -1
                    KuiN(i).RemoveAt(j)
                Next
            Next
            cntHariChangeFlag = True
        Else
            For i = oldHariBcnt To cntHariB - 1
                For j = KuiN(i).Count To cntHariL - 1
                    KuiN(i).Add(1)
                Next
            Next
        End If

        ' Runs only after every collection has been resized: KuiN is first handed to
        ' DataToControl_KuiN, then ControlToData_KuiN runs.
        DataToControl_KuiN()
        ControlToData_KuiN()
    End Sub

    ''' <summary>
    ''' Ticking the checkbox enables the per-side thickness group and relabels the main thickness as
    ''' the base value.
    ''' </summary>
    Private Sub ChkBoxShoban_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBoxShoban.CheckedChanged

        GrpBoxKhnS.Enabled = ChkBoxShoban.Checked
        If ChkBoxShoban.Checked = False Then
            LblKhn12.Text = "床版厚(m)"
        Else
            LblKhn12.Text = "床版厚-ベース(m)"
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both keyboard focus and mouse hover on every basic-input box. sender.name
    ''' is resolved late-bound under Option Strict Off to pick the picture and the hint text.
    ''' </summary>
    Private Sub TxtAllL_Enter(sender As Object, e As EventArgs) Handles TxtAllL.Enter, TxtAllB.Enter, TxtTnbGL.Enter, TxtTnbKB.Enter, TxtHosouT.Enter, TxtTobanT.Enter, TxtTobanB.Enter, TxtTobanTH.Enter, TxtTobanKB.Enter,
        TxtAllL.MouseEnter, TxtAllB.MouseEnter, TxtTnbGL.MouseEnter, TxtTnbKB.MouseEnter, TxtHosouT.MouseEnter, TxtTobanT.MouseEnter, TxtTobanB.MouseEnter, TxtTobanTH.MouseEnter, TxtTobanKB.MouseEnter,
        TxtShobanT.Enter, TxtShobanT01.Enter, TxtShobanT02.Enter, TxtShobanT03.Enter, TxtShobanT04.Enter, TxtShobanT05.Enter, TxtcntHariL.Enter, TxtcntHariB.Enter,
        TxtShobanT.MouseEnter, TxtShobanT01.MouseEnter, TxtShobanT02.MouseEnter, TxtShobanT03.MouseEnter, TxtShobanT04.MouseEnter, TxtShobanT05.MouseEnter, TxtcntHariL.MouseEnter, TxtcntHariB.MouseEnter
        Select Case sender.name
            Case "TxtcntHariL"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonC
                Label13.Text = "法線直角方向梁の総数(法線平行方向の梁の列数)を入力してください。"
            Case "TxtcntHariB"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonB
                Label13.Text = "法線平行方向梁の総数(法線直角方向の梁の列数)を入力してください。"
            Case "TxtShobanT"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonT0
                ' The hint for the main thickness depends on the same checkbox that relabels it.
                If ChkBoxShoban.Checked = False Then
                    Label13.Text = "床版厚を入力してください。"
                Else
                    Label13.Text = "床版厚を入力してください。ここで設定した床版厚から梁の下端位置を決定します。"
                End If
            Case "TxtShobanT01"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonT1
                Label13.Text = "内部の床版厚を入力してください。ここで設定した床版厚から梁の上端位置を決定します。"
            Case "TxtShobanT02"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonT2
                Label13.Text = "海側の床版厚を入力してください。ここで設定した床版厚から梁の上端位置を決定します。"
            Case "TxtShobanT03"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonT3
                Label13.Text = "陸側の床版厚を入力してください。ここで設定した床版厚から梁の上端位置を決定します。"
            Case "TxtShobanT04"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonT4
                Label13.Text = "左側の床版厚を入力してください。ここで設定した床版厚から梁の上端位置を決定します。"
            Case "TxtShobanT05"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonT5
                Label13.Text = "右側の床版厚を入力してください。ここで設定した床版厚から梁の上端位置を決定します。"
            Case "TxtAllL"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "上部工の延長を入力してください。"
            Case "TxtAllB"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "上部工の幅を入力してください。"
            Case "TxtTnbGL"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "天端標高を入力してください。"
            Case "TxtTnbKB"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "天端勾配を入力してください。"
            Case "TxtHosouT"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "舗装厚を入力してください。"
            Case "TxtTobanT"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "渡版厚を入力してください。"
            Case "TxtTobanB"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "渡版幅を入力してください。"
            Case "TxtTobanTH"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "渡版舗装厚を入力してください。"
            Case "TxtTobanKB"
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
                Label13.Text = "渡版勾配を入力してください。"
            Case Else
                PicBoxKhn.BackgroundImage = My.Resources._01KihonA
        End Select
    End Sub

    ''' <summary>
    ''' Reads the beam grid into HariL, one grid row per entry. HariL.Count, set by
    ''' ControlToData_Khn, bounds the loop, so the grid must have at least that many rows.
    ''' </summary>
    Private Sub ControlToData_HariL()
        Dim i As Integer
        Dim hgt As Double
        Dim Grid As AEC_GRID

        ' Switch 0 means one common height from TxtHariLH; 1 means per-row heights from column 2.
        If RBtnHariLH01.Checked = True Then
            HariLHeightSw = 0
        Else
            HariLHeightSw = 1
        End If
        hgt = Val(TxtHariLH.Text)
        If ChkHariLlen.Checked = True Then
            HariLLengthSw = 1
        Else
            HariLLengthSw = 0
        End If

        Grid = HariLGrid
        ' Commits a cell that is still being edited, so its new value is read rather than the
        ' previous one.
        Grid.EndEdit()

        For i = 0 To HariL.Count - 1
            HariL(i).B = Val(Grid(0, i).Value)
            HariL(i).Pitch = Val(Grid(1, i).Value)
            If HariLHeightSw = 1 Then
                HariL(i).H = Val(Grid(2, i).Value)
            Else
                HariL(i).H = hgt
            End If
            HariL(i).L = Val(Grid(3, i).Value)
            ' A length above 0.0001 counts as set, whatever the ChkHariLlen state. The beam is
            ' then centred in the span left after both end members, e.g. AllL 20, end widths 1 and
            ' 1, and L 12 give y = 3. Otherwise length and offset are zeroed.
            If HariL(i).L > 0.0001 Then
                HariL(i).Lsw = 1
                HariL(i).y = (AllL - HarisLeft.B - HarisRight.B - HariL(i).L) / 2
            Else
                HariL(i).Lsw = 0
                HariL(i).L = 0
                HariL(i).y = 0
            End If
            ' x accumulates pitches from zero, so pitches 2, 3, 3 give x = 2, 5, 8.
            If i = 0 Then
                HariL(i).x = HariL(i).Pitch
            Else
                HariL(i).x = HariL(i - 1).x + HariL(i).Pitch
            End If
        Next
        Grid = Nothing
    End Sub

    Private Sub ChkHariLlen_CheckedChanged(sender As Object, e As EventArgs) Handles ChkHariLlen.CheckedChanged
        ' Column 3 holds the per-beam length.
        HariLGrid.Columns(3).Visible = ChkHariLlen.Checked
    End Sub

    Private Sub RBtnHariLH02_CheckedChanged(sender As Object, e As EventArgs) Handles RBtnHariLH02.CheckedChanged
        ' Handling this button alone covers both choices, because CheckedChanged fires whether it
        ' becomes checked or unchecked. The per-row height column and the common height box are
        ' shown alternately.
        HariLGrid.Columns(2).Visible = RBtnHariLH02.Checked
        TxtHariLH.Enabled = RBtnHariLH01.Checked
    End Sub

    Private Sub HariLGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles HariLGrid.CellValueChanged
        ' Header cells report index -1 and are ignored.
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then
            Exit Sub
        End If
        Dim i As Integer
        Dim WkGrid As AEC_GRID
        Dim endSpacing As Double
        Dim L As Double

        L = 0
        WkGrid = HariLGrid
        ' Sums the pitch column over HariL.Count rows and shows what is left of AllB after the
        ' last beam. For example, AllB 12 with pitches 2, 3, 3 shows 4.000 m; pitches that exceed
        ' the width give a negative value.
        For i = 0 To HariL.Count - 1
            L = L + Val(WkGrid(1, i).Value)
        Next
        WkGrid = Nothing

        endSpacing = 0
        endSpacing = AllB - L
        LblHariLP.Text = "端部間隔 = " + Format(endSpacing, "0.000") + " m" + vbNewLine + "(梁中心→陸側端部)"
    End Sub

    Private Sub HariL_Enter(sender As Object, e As EventArgs) Handles GrpBoxHariL01.Enter, GrpBoxHariL02.Enter, GrpBoxHariL01.MouseEnter, GrpBoxHariL02.MouseEnter
        Select Case sender.name
            Case "GrpBoxHariL01"
                Lbl_HariLGrd.Text = "梁高さの入力方法を選択してください。設定画面を切り替えることで入力した値がもう片方の設定に反映されます。"
            Case "GrpBoxHariL02"
                Lbl_HariLGrd.Text = "梁長さの入力方法を選択してください。チェックを入れることで梁長さを個別に設定することが出来ます。"
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors ControlToData_HariL for HariB, with the x and y roles swapped: the offset is centred
    ''' across AllB and positions step down from AllL.
    ''' </summary>
    Private Sub ControlToData_HariB()
        Dim i As Integer
        Dim hgt As Double
        Dim Grid As AEC_GRID

        If RBtnHariBH01.Checked = True Then
            HariBHeightSw = 0
        Else
            HariBHeightSw = 1
        End If
        hgt = Val(TxtHariBH.Text)
        If ChkHariBlen.Checked = True Then
            HariBLengthSw = 1
        Else
            HariBLengthSw = 0
        End If

        Grid = HariBGrid
        Grid.EndEdit()

        For i = 0 To HariB.Count - 1
            HariB(i).B = Val(Grid(0, i).Value)
            HariB(i).Pitch = Val(Grid(1, i).Value)
            If HariBHeightSw = 1 Then
                HariB(i).H = Val(Grid(2, i).Value)
            Else
                HariB(i).H = hgt
            End If
            HariB(i).L = Val(Grid(3, i).Value)
            If HariB(i).L > 0.0001 Then
                HariB(i).Lsw = 1
                ' Example: AllB 10, HarisUmi.B 1, HarisRiku.B 1 and L 6 give x = 1.
                HariB(i).x = (AllB - HarisUmi.B - HarisRiku.B - HariB(i).L) / 2
            Else
                HariB(i).Lsw = 0
                HariB(i).L = 0
                HariB(i).x = 0
            End If
            If i = 0 Then
                ' y counts back from AllL, so AllL 30 with pitches 4, 5 gives y = 26, 21.
                HariB(i).y = AllL - HariB(i).Pitch
            Else
                HariB(i).y = HariB(i - 1).y - HariB(i).Pitch
            End If
        Next

        Grid = Nothing
    End Sub

    Private Sub ChkHariBlen_CheckedChanged(sender As Object, e As EventArgs) Handles ChkHariBlen.CheckedChanged
        HariBGrid.Columns(3).Visible = ChkHariBlen.Checked
    End Sub

    Private Sub RBtnHariBH02_CheckedChanged(sender As Object, e As EventArgs) Handles RBtnHariBH02.CheckedChanged
        HariBGrid.Columns(2).Visible = RBtnHariBH02.Checked
        TxtHariBH.Enabled = RBtnHariBH01.Checked
    End Sub

    Private Sub HariBGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles HariBGrid.CellValueChanged
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then
            Exit Sub
        End If
        Dim i As Integer
        Dim WkGrid As AEC_GRID
        Dim endSpacing As Double
        Dim L As Double

        L = 0
        WkGrid = HariBGrid
        ' The same running sum as for HariL, measured against AllL instead, e.g. AllL 30 with
        ' pitches 4, 5, 6 shows 15.000 m.
        For i = 0 To HariB.Count - 1
            L = L + Val(WkGrid(1, i).Value)
        Next
        WkGrid = Nothing

        endSpacing = 0
        endSpacing = AllL - L        '端部長さ・・・床版左端から一番右側の梁ピッチまでの長さ
        LblHariBP.Text = "端部間隔 = " + Format(endSpacing, "0.000") + " m" + vbNewLine + "(梁中心→右側端部)"

    End Sub

    Private Sub HariB_Enter(sender As Object, e As EventArgs) Handles GrpBoxHariB01.Enter, GrpBoxHariB02.Enter, GrpBoxHariB01.MouseEnter, GrpBoxHariB02.MouseEnter
        Select Case sender.name
            Case "GrpBoxHariB01"
                Lbl_HariBGrd.Text = "梁高さの入力方法を選択してください。設定画面を切り替えることで入力した値がもう片方の設定に反映されます。"
            Case "GrpBoxHariB02"
                Lbl_HariBGrd.Text = "梁長さの入力方法を選択してください。チェックを入れることで梁長さを個別に設定することが出来ます。"
        End Select
    End Sub

    Private Sub RBtnStgA_CheckedChanged(sender As Object, e As EventArgs) Handles RBtnStgA.CheckedChanged
        StgGridRowDisp()
    End Sub

    ''' <summary>
    ''' StgGrid is flat: the row for table cell (i, j) is i * cntHariL + j. In mode A only the first
    ''' row of each block is shown, e.g. cntHariL 3 shows rows 0, 3, 6; otherwise all rows are
    ''' shown. The grid must already hold cntHariB * cntHariL rows.
    ''' </summary>
    Private Sub StgGridRowDisp()
        If RBtnStgA.Checked = True Then
            For i = 0 To cntHariB - 1
                For j = 0 To cntHariL - 1
                    If j = 0 Then
                        StgGrid.Rows(i * cntHariL + j).Visible = True
                    Else
                        StgGrid.Rows(i * cntHariL + j).Visible = False
                    End If
                Next
            Next
        Else
            For i = 0 To cntHariB - 1
                For j = 0 To cntHariL - 1
                    StgGrid.Rows(i * cntHariL + j).Visible = True
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads every joint row back into Stg using the same flat index. Hidden rows are included, so
    ''' rows hidden in mode A still supply their grid values.
    ''' </summary>
    Private Sub ControlToData_Setsugo()
        Dim i As Integer
        Dim j As Integer
        Dim Grid As AEC_GRID

        Grid = StgGrid
        Grid.EndEdit()

        For i = 0 To cntHariB - 1
            For j = 0 To cntHariL - 1
                Stg.Item(i).Item(j).Umi = Val(StgGrid(0, i * cntHariL + j).Value)
                Stg.Item(i).Item(j).Riku = Val(StgGrid(1, i * cntHariL + j).Value)
                Stg.Item(i).Item(j).Left = Val(StgGrid(2, i * cntHariL + j).Value)
                Stg.Item(i).Item(j).Right = Val(StgGrid(3, i * cntHariL + j).Value)
                ' Only the exact text "△" gives Tp 0; any other content, including an empty cell,
                ' gives 1.
                If Grid(4, i * cntHariL + j).Value = "△" Then
                    Stg.Item(i).Item(j).Tp = 0
                Else
                    Stg.Item(i).Item(j).Tp = 1
                End If
            Next
        Next
        Grid = Nothing

        ' StgSetSw records the display mode: 0 for mode A, 1 otherwise.
        If RBtnStgA.Checked = True Then
            StgSetSw = 0
        Else
            StgSetSw = 1
        End If
        ' Each of the three presets takes two inputs. Riku copies Umi and Right copies Left, so
        ' each preset is symmetric.
        StgHsA.Umi = Val(TxtStg01.Text)
        StgHsA.Left = Val(TxtStg02.Text)
        StgHsB.Umi = Val(TxtStg03.Text)
        StgHsB.Left = Val(TxtStg04.Text)
        StgHsC.Umi = Val(TxtStg05.Text)
        StgHsC.Left = Val(TxtStg06.Text)
        StgHsA.Riku = StgHsA.Umi
        StgHsA.Right = StgHsA.Left
        StgHsB.Riku = StgHsB.Umi
        StgHsB.Right = StgHsB.Left
        StgHsC.Riku = StgHsC.Umi
        StgHsC.Right = StgHsC.Left

    End Sub

End Class
End Namespace
