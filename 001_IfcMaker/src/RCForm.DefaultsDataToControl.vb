Namespace IfcMaker
Partial Public Class RCForm
    Inherits Form

    ''' <summary>
    ''' Sets the form fields to the defaults of a new pier, with every array and list sized as the
    ''' tabs index them. RCData is not touched; InputDataToModelData carries the fields over.
    ''' </summary>
    Private Sub Data_Init()
        Dim i, j As Integer

        TnbGL = 0 : TnbKb = 0 : HosouT = 0 : ShobanT = 0
        ' Five thicknesses, indices 0 to 4, one for each of TxtShobanT01 to TxtShobanT05 in
        ' DataToControl_Khn.
        ShobanT2 = New Double(4) {}
        ShobanSw = 0
        ' A new pier starts as a 20.000 by 20.000 square with two beams each way, so every table
        ' below starts with two or four rows.
        AllL = 20.0 : AllB = 20.0
        cntHariB = 2 : cntHariL = 2
        TobanT = 0 : TobanB = 0 : TobanKb = 0 : TobanTH = 0 : TobanKkB = 0 : TobanKkH = 0

        HariLLengthSw = 0 : HariLHeightSw = 0 : HariBLengthSw = 0 : HariBHeightSw = 0
        ' HariL is sized by cntHariB and HariB by cntHariL. DataToControl_HariL and
        ' DataToControl_HariB take their grid row counts from these lists, not from the counts.
        HariL = New List(Of HariInfo)
        For i = 0 To cntHariB - 1
            HariL.Add(New HariInfo)
        Next
        HariB = New List(Of HariInfo)
        For i = 0 To cntHariL - 1
            HariB.Add(New HariInfo)
        Next
        ' 小梁幅 0.400 m as the designer's captions show (梁長さ 19.200 = 20.000 - 2 x 0.400).
        HarisUmi = New HariInfo : HarisUmi.B = 0.4
        HarisRiku = New HariInfo : HarisRiku.B = 0.4
        HarisLeft = New HariInfo : HarisLeft.B = 0.4
        HarisRight = New HariInfo : HarisRight.B = 0.4

        ' Zero selects the A radio buttons (RBtnStgA, RBtnKkfA) when the tabs are filled.
        StgSetSw = 0 : KkfSetSw = 0
        StgHsA = New SetsugoInfo : StgHsB = New SetsugoInfo : StgHsC = New SetsugoInfo
        ' Stg, Kkf and KuiN are indexed (i)(j), with i over cntHariB and j over cntHariL. KuiA is
        ' flat, with one entry per crossing added in the same row-major order, so the 2 by 2
        ' default gives four piles, (0,0), (0,1), (1,0) and (1,1).
        Stg = New List(Of List(Of SetsugoInfo))
        Kkf = New List(Of List(Of KakufukuInfo))
        KuiN = New List(Of List(Of Integer))
        KuiA = New List(Of KuiInfo)
        For i = 0 To cntHariB - 1
            Stg.Add(New List(Of SetsugoInfo))
            Kkf.Add(New List(Of KakufukuInfo))
            KuiN.Add(New List(Of Integer))
            For j = 0 To cntHariL - 1
                Stg(i).Add(New SetsugoInfo)
                Kkf(i).Add(New KakufukuInfo)
                ' One pile at each crossing, as ControlToData_Khn gives a new crossing.
                KuiN(i).Add(1)
                KuiA.Add(New KuiInfo(i, j))
            Next
        Next
        ' DataToControl_KuiA sizes its grid by this count, giving 4 rows for the default.
        cntAllKui = KuiA.Count

        HnSs = 0 : HnHs = 0 : HnType = 0
        ' Six switches, all set on.
        HnSetSw = New Integer() {1, 1, 1, 1, 1, 1}
        HariKkfNo = 0 : HariKkfB = 0
    End Sub

    ''' <summary>
    ''' Adds text columns that cannot be sorted, since rows are read back by position.
    ''' </summary>
    Private Sub AddGridColumns(Grid As DataGridView, ParamArray headers() As String)
        For Each h As String In headers
            ' Columns.Add(name, header) returns the new column's index, which is used at once to
            ' reach the column and set its SortMode. The header string serves as both name and
            ' caption.
            Grid.Columns(Grid.Columns.Add(h, h)).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    Private Sub AddGridComboColumn(Grid As DataGridView, header As String, ParamArray items() As String)
        Dim col As New DataGridViewComboBoxColumn
        col.HeaderText = header
        ' Values written into these cells later, such as "△", "TypeB" or "上部工下端", are all among
        ' the strings given here, so each cell shows a listed choice.
        col.Items.AddRange(items)
        Grid.Columns.Add(col)
    End Sub

    Private Sub DataToControl_Khn()

        ' "0.000" gives three decimals, so the default 20 shows as "20.000".
        TxtAllL.Text = Format(AllL, "0.000")
        TxtAllB.Text = Format(AllB, "0.000")
        TxtcntHariL.Text = Format(cntHariL, "0")
        TxtcntHariB.Text = Format(cntHariB, "0")
        TxtTnbGL.Text = Format(TnbGL, "0.000")
        ' Slopes are stored as a ratio and shown in percent.
        TxtTnbKB.Text = Format(TnbKb * 100, "0.00")
        TxtHosouT.Text = Format(HosouT, "0.000")
        TxtTobanT.Text = Format(TobanT, "0.000")
        TxtTobanB.Text = Format(TobanB, "0.000")
        TxtTobanTH.Text = Format(TobanTH, "0.000")
        ' For example, a TobanKb of 0.02 shows as "2.00".
        TxtTobanKB.Text = Format(TobanKb * 100, "0.00")
        TxtShobanT.Text = Format(ShobanT, "0.000")
        TxtShobanT01.Text = Format(ShobanT2(0), "0.000")
        TxtShobanT02.Text = Format(ShobanT2(1), "0.000")
        TxtShobanT03.Text = Format(ShobanT2(2), "0.000")
        TxtShobanT04.Text = Format(ShobanT2(3), "0.000")
        TxtShobanT05.Text = Format(ShobanT2(4), "0.000")
        ' Any nonzero switch checks the box.
        ChkBoxShoban.Checked = (ShobanSw <> 0)

    End Sub

    Private Sub DataToControl_HariL()
        Dim i As Integer

        ' Columns first: the radio button and check box handlers index them.
        If HariLGrid.Columns.Count = 0 Then AddGridColumns(HariLGrid, "幅", "間隔", "高さ", "長さ")
        ' Rows are labelled with CalTool.n2column of the 1-based index. The Setsugo, Kakufuku and
        ' pile grids use the same label for their B index.
        HariLGrid.RowCount = HariL.Count
        For i = 0 To HariL.Count - 1
            HariLGrid.Rows(i).HeaderCell.Value = CalTool.n2column(i + 1)
            HariLGrid(0, i).Value = Format(HariL(i).B, "0.000")
            HariLGrid(1, i).Value = Format(HariL(i).Pitch, "0.000")
            HariLGrid(2, i).Value = Format(HariL(i).H, "0.000")
            HariLGrid(3, i).Value = Format(HariL(i).L, "0.000")
        Next
        ' An empty HariL shows 0.000 rather than throwing. Only the first beam's height fills the
        ' shared box.
        TxtHariLH.Text = Format(If(HariL.Count > 0, HariL(0).H, 0), "0.000")
        ' Zero selects the shared height, which enables the text box and hides the per-row height
        ' column. Any other value shows the column.
        If HariLHeightSw = 0 Then
            RBtnHariLH01.Checked = True
        Else
            RBtnHariLH02.Checked = True
        End If
        ' Only the value 1 checks the box, unlike ShobanSw, where any nonzero value counts.
        ChkHariLlen.Checked = (HariLLengthSw = 1)
        ' The handlers run only on a change, so the states are set here as well.
        HariLGrid.Columns(2).Visible = RBtnHariLH02.Checked
        TxtHariLH.Enabled = RBtnHariLH01.Checked
        HariLGrid.Columns(3).Visible = ChkHariLlen.Checked

        LblHariLPic1.Text = "延長 " & Format(AllL, "0.000") & " m"
        LblHariLPic2.Text = "延長 " & Format(AllL, "0.000") & " m"
        LblHariLPic3.Text = "左側" & vbCrLf & "小梁幅" & vbCrLf & Format(HarisLeft.B, "0.000") & " m"
        LblHariLPic4.Text = "右側" & vbCrLf & "小梁幅" & vbCrLf & Format(HarisRight.B, "0.000") & " m"
        ' With the defaults, 20.000 - 0.400 - 0.400 gives "梁長さ(自動) 19.200 m".
        LblHariLPic5.Text = "梁長さ(自動) " & Format(AllL - HarisLeft.B - HarisRight.B, "0.000") & " m"
        LblHariLPic6.Text = "上部工幅 " & Format(AllB, "0.000") & " m"

    End Sub

    Private Sub DataToControl_HariB()
        Dim i As Integer

        If HariBGrid.Columns.Count = 0 Then AddGridColumns(HariBGrid, "幅", "間隔", "高さ", "長さ")
        HariBGrid.RowCount = HariB.Count
        For i = 0 To HariB.Count - 1
            ' These rows are headed with plain numbers, matching the row numbers of the KuiN grid.
            HariBGrid.Rows(i).HeaderCell.Value = (i + 1).ToString
            HariBGrid(0, i).Value = Format(HariB(i).B, "0.000")
            HariBGrid(1, i).Value = Format(HariB(i).Pitch, "0.000")
            HariBGrid(2, i).Value = Format(HariB(i).H, "0.000")
            HariBGrid(3, i).Value = Format(HariB(i).L, "0.000")
        Next
        TxtHariBH.Text = Format(If(HariB.Count > 0, HariB(0).H, 0), "0.000")
        If HariBHeightSw = 0 Then
            RBtnHariBH01.Checked = True
        Else
            RBtnHariBH02.Checked = True
        End If
        ChkHariBlen.Checked = (HariBLengthSw = 1)
        HariBGrid.Columns(2).Visible = RBtnHariBH02.Checked
        TxtHariBH.Enabled = RBtnHariBH01.Checked
        HariBGrid.Columns(3).Visible = ChkHariBlen.Checked

        LblHariBPic1.Text = "上部工幅 " & Format(AllB, "0.000") & " m"
        LblHariBPic2.Text = "上部工幅 " & Format(AllB, "0.000") & " m"
        LblHariBPic3.Text = "海側" & vbCrLf & "小梁幅" & vbCrLf & Format(HarisUmi.B, "0.000") & " m"
        LblHariBPic4.Text = "陸側" & vbCrLf & "小梁幅" & vbCrLf & Format(HarisRiku.B, "0.000") & " m"
        ' With the defaults this is also 20.000 - 0.400 - 0.400 = 19.200.
        LblHariBPic5.Text = "梁長さ(自動) " & Format(AllB - HarisUmi.B - HarisRiku.B, "0.000") & " m"
        LblHariBPic6.Text = "延長 " & Format(AllL, "0.000") & " m"

    End Sub

    ''' <summary>
    ''' Grid row of joint (i, j) is i * cntHariL + j, as ControlToData_Setsugo reads it.
    ''' </summary>
    Private Sub DataToControl_Setsugo()
        Dim i, j As Integer

        If StgGrid.Columns.Count = 0 Then
            AddGridColumns(StgGrid, "海側", "陸側", "左側", "右側")
            AddGridComboColumn(StgGrid, "形状", "△", "□")
        End If
        ' For example, cntHariB = 2 and cntHariL = 3 give 6 rows. Joint (1, 2) lands in row 1 * 3
        ' + 2 = 5, headed n2column(2) & "-3".
        StgGrid.RowCount = cntHariB * cntHariL
        For i = 0 To cntHariB - 1
            For j = 0 To cntHariL - 1
                StgGrid.Rows(i * cntHariL + j).HeaderCell.Value = CalTool.n2column(i + 1) & "-" & (j + 1)
                StgGrid(0, i * cntHariL + j).Value = Format(Stg(i)(j).Umi, "0.000")
                StgGrid(1, i * cntHariL + j).Value = Format(Stg(i)(j).Riku, "0.000")
                StgGrid(2, i * cntHariL + j).Value = Format(Stg(i)(j).Left, "0.000")
                StgGrid(3, i * cntHariL + j).Value = Format(Stg(i)(j).Right, "0.000")
                ' Tp 0 shows "△" and any other value shows "□".
                StgGrid(4, i * cntHariL + j).Value = If(Stg(i)(j).Tp = 0, "△", "□")
            Next
        Next
        If StgSetSw = 0 Then
            RBtnStgA.Checked = True
        Else
            RBtnStgB.Checked = True
        End If
        ' Runs after the radio button is set and every row is filled, so it sees the final state.
        StgGridRowDisp()

        ' Only the Umi and Left values of the three preset joints have boxes.
        TxtStg01.Text = Format(StgHsA.Umi, "0.000")
        TxtStg02.Text = Format(StgHsA.Left, "0.000")
        TxtStg03.Text = Format(StgHsB.Umi, "0.000")
        TxtStg04.Text = Format(StgHsB.Left, "0.000")
        TxtStg05.Text = Format(StgHsC.Umi, "0.000")
        TxtStg06.Text = Format(StgHsC.Left, "0.000")

    End Sub

    Private Sub DataToControl_Kakufuku()
        Dim i, j As Integer

        If KkfGrid.Columns.Count = 0 Then
            ' Here the combo column comes first, so a to h sit in columns 1 to 5. In the Setsugo
            ' grid the combo column comes last, at index 4.
            AddGridComboColumn(KkfGrid, "タイプ", "TypeA", "TypeB", "TypeC")
            AddGridColumns(KkfGrid, "a", "b", "c", "d", "h")
        End If
        KkfGrid.RowCount = cntHariB * cntHariL
        For i = 0 To cntHariB - 1
            For j = 0 To cntHariL - 1
                KkfGrid.Rows(i * cntHariL + j).HeaderCell.Value = CalTool.n2column(i + 1) & "-" & (j + 1)
                ' Substring maps Tp 0, 1 and 2 to "TypeA", "TypeB" and "TypeC". A Tp outside 0 to
                ' 2 makes Substring throw.
                KkfGrid(0, i * cntHariL + j).Value = "Type" & "ABC".Substring(Kkf(i)(j).Tp, 1)
                KkfGrid(1, i * cntHariL + j).Value = Format(Kkf(i)(j).Ba, "0.000")
                KkfGrid(2, i * cntHariL + j).Value = Format(Kkf(i)(j).Bb, "0.000")
                KkfGrid(3, i * cntHariL + j).Value = Format(Kkf(i)(j).Bc, "0.000")
                KkfGrid(4, i * cntHariL + j).Value = Format(Kkf(i)(j).Bd, "0.000")
                KkfGrid(5, i * cntHariL + j).Value = Format(Kkf(i)(j).Ha, "0.000")
            Next
        Next
        If KkfSetSw = 0 Then
            RBtnKkfA.Checked = True
        Else
            RBtnKkfB.Checked = True
        End If
        KkfGridRowDisp()

    End Sub

    ''' <summary>
    ''' TypeA uses a, b and h only, so its c and d cells are locked; the picture follows the type of
    ''' the current row, as on entering a cell.
    ''' </summary>
    Private Sub KkfGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles KkfGrid.CellValueChanged
        ' The header row, index -1, and edits to the a to h columns are ignored.
        If e.ColumnIndex <> 0 Or e.RowIndex < 0 Then
            Exit Sub
        End If
        For k As Integer = 3 To 4
            ' Columns 3 and 4 are c and d. Any type other than TypeA unlocks them again.
            KkfGrid.Item(k, e.RowIndex).ReadOnly = (KkfGrid.Item(0, e.RowIndex).Value = "TypeA")
        Next
        KkfGrid.Set_GridofCellEditData()
        ' CurrentCell can be Nothing. Changing the type on another row leaves the picture alone.
        If KkfGrid.CurrentCell IsNot Nothing AndAlso KkfGrid.CurrentCell.RowIndex = e.RowIndex Then
            KkfGrid_CellEnter(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Transposed: column i is the B index and row j the L index. Reshaped on every call, since
    ''' ControlToData_Khn reads it straight back after a change of the beam counts.
    ''' </summary>
    Private Sub DataToControl_KuiN()
        Dim i, j As Integer

        ' For example, cntHariB = 2 and cntHariL = 3 give 2 columns and 3 rows, and KuiN(1)(2)
        ' shows in column 1, row 2.
        KuiNGrid.ColumnCount = cntHariB
        KuiNGrid.RowCount = cntHariL
        For i = 0 To cntHariB - 1
            KuiNGrid.Columns(i).HeaderText = CalTool.n2column(i + 1)
            ' Setting ColumnCount can add new columns, so the header and SortMode are set again on
            ' every call.
            KuiNGrid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            For j = 0 To cntHariL - 1
                KuiNGrid.Item(i, j).Value = Format(KuiN(i)(j), "0")
            Next
        Next
        For j = 0 To cntHariL - 1
            KuiNGrid.Rows(j).HeaderCell.Value = (j + 1).ToString
        Next

    End Sub

    Private Sub DataToControl_KuiA()
        Dim i As Integer
        Dim materials() As String = {"SKK400", "SKK490", "SM490Y相当", "その他"}

        If KuiAGrid.Columns.Count = 0 Then
            AddGridColumns(KuiAGrid, "x", "y", "z")
            AddGridComboColumn(KuiAGrid, "配置基準", "杭頭位置", "上部工下端")
            AddGridComboColumn(KuiAGrid, "材質", materials)
            AddGridColumns(KuiAGrid, "杭径(mm)", "厚さ(mm)", "杭長", "埋込長", "傾斜角(°)", "傾斜角方向(°)", "上杭長")
            AddGridComboColumn(KuiAGrid, "材質2", materials)
            AddGridColumns(KuiAGrid, "厚さ2(mm)")
        End If
        ' One row per pile. Its header is built from the pile's own Bno and Lno, so it names the
        ' crossing even when several piles share it.
        KuiAGrid.RowCount = cntAllKui
        For i = 0 To cntAllKui - 1
            KuiAGrid.Rows(i).HeaderCell.Value = CalTool.n2column(KuiA(i).Bno + 1) & "-" & (KuiA(i).Lno + 1)
            KuiAGrid.Item(0, i).Value = Format(KuiA(i).x, "0.000")
            KuiAGrid.Item(1, i).Value = Format(KuiA(i).y, "0.000")
            KuiAGrid.Item(2, i).Value = Format(KuiA(i).z, "0.000")
            ' psw 0 selects the pile-head reference (杭頭位置) and any other value the superstructure
            ' underside (上部工下端).
            KuiAGrid.Item(3, i).Value = If(KuiA(i).psw = 0, "杭頭位置", "上部工下端")
            KuiAGrid.Item(4, i).Value = materials(KuiA(i).Tp1)
            ' The diameter and thicknesses show one decimal, while positions, lengths and angles
            ' show three.
            KuiAGrid.Item(5, i).Value = Format(KuiA(i).fai, "0.0")
            KuiAGrid.Item(6, i).Value = Format(KuiA(i).T1, "0.0")
            KuiAGrid.Item(7, i).Value = Format(KuiA(i).La, "0.000")
            KuiAGrid.Item(8, i).Value = Format(KuiA(i).Lu, "0.000")
            KuiAGrid.Item(9, i).Value = Format(KuiA(i).tht, "0.000")
            KuiAGrid.Item(10, i).Value = Format(KuiA(i).thtB, "0.000")
            KuiAGrid.Item(11, i).Value = Format(KuiA(i).L1, "0.000")
            KuiAGrid.Item(12, i).Value = materials(KuiA(i).Tp2)
            KuiAGrid.Item(13, i).Value = Format(KuiA(i).T2, "0.0")
        Next

    End Sub

End Class
End Namespace
