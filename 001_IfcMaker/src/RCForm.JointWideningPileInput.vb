' Moves data between this form's input controls and the shared pile-foundation model: grids laid
' out as one row per beam position, text boxes and option controls for section sizes, the
' per-position pile counts, and the pile detail list. Grid rows are addressed as Bno * cntHariL +
' Lno, so each row-based grid must hold cntHariB * cntHariL rows. The ControlToData_* routines
' call EndEdit before reading so that an unfinished cell edit is included. ControlToData_KuiN must
' run before ControlToData_KuiA, because it sizes KuiA and cntAllKui, which bound the rows the
' latter reads. Button handlers fill grids after a yes/no dialog returns 0.
Option Explicit On
Imports AECLicense2

Namespace IfcMaker
Partial Public Class RCForm
    Inherits Form

    Private Sub BtnStg_Click(sender As Object, e As EventArgs) Handles BtnStgA.Click, BtnStgB.Click
        Dim MsgForm As MessageBoxYNC
        Dim Grid As AEC_GRID

        ' Button A copies the first Lno row of each Bno group to the rest of that group; button B
        ' copies row 0 to every other row.
        If sender.name = "BtnStgA" Then
            MsgForm = New MessageBoxYNC("コピー", "法線平行方向1列目のデータをその他の法線平行方向列にコピーします。" & vbCrLf &
                                        "A-1 → A-2,3,4･･･" & vbCrLf &
                                        "B-1 → B-2,3,4･･･" & vbCrLf &
                                        "C-1 → C-2,3,4･･･" & vbCrLf &
                                        "        :        " & vbCrLf &
                                        "よろしいですか？", 1)
            MsgForm.ShowDialog()
            If MsgForm.result = 0 Then
                Grid = StgGrid
                ' Example with cntHariL = 3: rows 1 and 2 take row 0, rows 4 and 5 take row 3, and
                ' so on, column by column.
                For i As Integer = 0 To cntHariB - 1
                    For j As Integer = 1 To cntHariL - 1
                        For k As Integer = 0 To Grid.Columns.Count - 1
                            Grid.Item(k, i * cntHariL + j).Value = Grid.Item(k, i * cntHariL + 0).Value
                        Next
                    Next
                Next
                Grid = Nothing
            End If
            MsgForm.Dispose()
        Else
            MsgForm = New MessageBoxYNC("コピー", "A1のデータをその他の全てにコピーします。" & vbCrLf &
                                        "よろしいですか？", 1)
            MsgForm.ShowDialog()
            If MsgForm.result = 0 Then
                Grid = StgGrid
                For i As Integer = 0 To cntHariB - 1
                    For j As Integer = 0 To cntHariL - 1
                        ' Row 0 is the source, so it is skipped; every other row, across all
                        ' columns, gets row 0's values.
                        If Not (i = 0 And j = 0) Then
                            For k As Integer = 0 To Grid.Columns.Count - 1
                                Grid.Item(k, i * cntHariL + j).Value = Grid.Item(k, 0).Value
                            Next
                        End If
                    Next
                Next
                Grid = Nothing
            End If
            MsgForm.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' The grid itself and any text box not listed below fall through to the general picture.
    ''' </summary>
    Private Sub TxtAllStg_Enter(sender As Object, e As EventArgs) Handles StgGrid.MouseEnter, StgGrid.Enter, TxtStg01.MouseEnter, TxtStg02.MouseEnter, TxtStg03.MouseEnter, TxtStg04.MouseEnter, TxtStg05.MouseEnter, TxtStg06.MouseEnter, TxtStg01.Enter, TxtStg02.Enter, TxtStg03.Enter, TxtStg04.Enter, TxtStg05.Enter, TxtStg06.Enter
        If sender.name = "TxtStg01" Or sender.name = "TxtStg02" Then
            PicBoxStg.BackgroundImage = My.Resources._05StgK1
        ElseIf sender.name = "TxtStg03" Or sender.name = "TxtStg04" Then
            PicBoxStg.BackgroundImage = My.Resources._05StgK2
        ElseIf sender.name = "TxtStg05" Or sender.name = "TxtStg06" Then
            PicBoxStg.BackgroundImage = My.Resources._05StgK3
        Else
            PicBoxStg.BackgroundImage = My.Resources._05Stg
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on uncheck, so switching to the other option restores all rows.
    ''' </summary>
    Private Sub RBtnKkfA_CheckedChanged(sender As Object, e As EventArgs) Handles RBtnKkfA.CheckedChanged
        KkfGridRowDisp()
    End Sub
    ''' <summary>
    ''' With RBtnKkfA checked, only the Lno = 0 row of each Bno group stays visible; otherwise every
    ''' row is shown. Hidden rows keep their values and are still read by ControlToData_Kakufuku.
    ''' </summary>
    Private Sub KkfGridRowDisp()

        Dim i, j As Integer

        If RBtnKkfA.Checked Then
            For i = 0 To cntHariB - 1
                For j = 0 To cntHariL - 1
                    If j = 0 Then
                        KkfGrid.Rows(i * cntHariL + j).Visible = True
                    Else
                        KkfGrid.Rows(i * cntHariL + j).Visible = False
                    End If
                Next
            Next
        Else
            For i = 0 To cntHariB - 1
                For j = 0 To cntHariL - 1
                    KkfGrid.Rows(i * cntHariL + j).Visible = True
                Next
            Next
        End If

    End Sub
    ''' <summary>
    ''' Copies every KkfGrid row into Kkf(Bno)(Lno). Val gives 0 for blank or non-numeric text, so
    ''' empty cells become zero sizes.
    ''' </summary>
    Private Sub ControlToData_Kakufuku()

        Dim i, j As Integer
        Dim Grid As AEC_GRID

        Grid = KkfGrid
        Grid.EndEdit()

        For i = 0 To cntHariB - 1
            For j = 0 To cntHariL - 1
                Kkf(i)(j).Ba = Val(Grid.Item(1, i * cntHariL + j).Value)
                Kkf(i)(j).Bb = Val(Grid.Item(2, i * cntHariL + j).Value)
                Kkf(i)(j).Bc = Val(Grid.Item(3, i * cntHariL + j).Value)
                Kkf(i)(j).Bd = Val(Grid.Item(4, i * cntHariL + j).Value)

                Kkf(i)(j).Ha = Val(Grid.Item(5, i * cntHariL + j).Value)
                ' Hb has no column of its own; it always equals Ha.
                Kkf(i)(j).Hb = Kkf(i)(j).Ha

                If Grid.Item(0, i * cntHariL + j).Value = "TypeA" Then
                    Kkf(i)(j).Tp = 0
                ElseIf Grid.Item(0, i * cntHariL + j).Value = "TypeB" Then
                    Kkf(i)(j).Tp = 1
                Else
                    Kkf(i)(j).Tp = 2  'TypeC
                End If
            Next
        Next

        Grid = Nothing

        ' KkfSetSw = 0 makes BtnKuiA_z_Click use the Lno = 0 entry Kkf(i)(0) for every pile in a
        ' Bno group.
        If RBtnKkfA.Checked Then
            KkfSetSw = 0
        Else
            KkfSetSw = 1
        End If

    End Sub

    Private Sub BtnKkf_Click(sender As Object, e As EventArgs) Handles BtnKkfA.Click, BtnKkfB.Click
        Dim MsgForm As MessageBoxYNC
        Dim Grid As AEC_GRID

        If sender.name = "BtnKkfA" Then
            MsgForm = New MessageBoxYNC("コピー", "法線平行方向1列目のデータをその他の法線平行方向列にコピーします。" & vbCrLf &
                                        "A-1 → A-2,3,4･･･" & vbCrLf &
                                        "B-1 → B-2,3,4･･･" & vbCrLf &
                                        "C-1 → C-2,3,4･･･" & vbCrLf &
                                        "        :        " & vbCrLf &
                                        "よろしいですか？", 1)
            MsgForm.ShowDialog()
            If MsgForm.result = 0 Then
                Grid = KkfGrid
                For i As Integer = 0 To cntHariB - 1
                    For j As Integer = 1 To cntHariL - 1
                        For k As Integer = 0 To Grid.Columns.Count - 1
                            Grid.Item(k, i * cntHariL + j).Value = Grid.Item(k, i * cntHariL + 0).Value
                        Next
                    Next
                Next
                Grid = Nothing
            End If
            MsgForm.Dispose()
        Else
            MsgForm = New MessageBoxYNC("コピー", "A1のデータをその他の全てにコピーします。" & vbCrLf &
                                        "よろしいですか？", 1)
            MsgForm.ShowDialog()
            If MsgForm.result = 0 Then
                Grid = KkfGrid
                For i As Integer = 0 To cntHariB - 1
                    For j As Integer = 0 To cntHariL - 1
                        If Not (i = 0 And j = 0) Then
                            For k As Integer = 0 To Grid.Columns.Count - 1
                                Grid.Item(k, i * cntHariL + j).Value = Grid.Item(k, 0).Value
                            Next
                        End If
                    Next
                Next
                Grid = Nothing
            End If
            MsgForm.Dispose()
        End If

        ' Runs whether or not the copy was confirmed.
        KkfGrid.Set_GridofCellEditData()

    End Sub
    Private Sub KkfGrid_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles KkfGrid.CellEnter

        ' Picks the picture from column 0 of the current row; any other value clears it.
        If KkfGrid.Item(0, KkfGrid.CurrentCell.RowIndex).Value = "TypeA" Then
            PicBoxKkf.Image = My.Resources._06KkfA
        ElseIf KkfGrid.Item(0, KkfGrid.CurrentCell.RowIndex).Value = "TypeB" Then
            PicBoxKkf.Image = My.Resources._06KkfB
        ElseIf KkfGrid.Item(0, KkfGrid.CurrentCell.RowIndex).Value = "TypeC" Then
            PicBoxKkf.Image = My.Resources._06KkfC
        Else
            PicBoxKkf.Image = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Shows the stored values with three decimals; the six HnSetSw flags map in order to CheckBox1
    ''' through CheckBox6, where 1 means checked. ControlToData_Hanti is the reverse.
    ''' </summary>
    Private Sub DataToControl_Hanti()

        TxtHanti01.Text = Format(HnSs, "0.000")
        TxtHanti02.Text = Format(HnHs, "0.000")
        If HnType = 0 Then
            RdBtnHanti01.Checked = True
        Else
            RdBtnHanti02.Checked = True
        End If

        CheckBox1.Checked = IIf(HnSetSw(0) = 1, True, False)
        CheckBox2.Checked = IIf(HnSetSw(1) = 1, True, False)
        CheckBox3.Checked = IIf(HnSetSw(2) = 1, True, False)
        CheckBox4.Checked = IIf(HnSetSw(3) = 1, True, False)
        CheckBox5.Checked = IIf(HnSetSw(4) = 1, True, False)
        CheckBox6.Checked = IIf(HnSetSw(5) = 1, True, False)

    End Sub
    Private Sub ControlToData_Hanti()

        ' Val reads only the leading number, so "1.5m" gives 1.5 and blank text gives 0.
        HnSs = Val(TxtHanti01.Text)
        HnHs = Val(TxtHanti02.Text)
        If RdBtnHanti01.Checked Then
            HnType = 0
        Else
            HnType = 1
        End If

        HnSetSw(0) = IIf(CheckBox1.Checked, 1, 0)
        HnSetSw(1) = IIf(CheckBox2.Checked, 1, 0)
        HnSetSw(2) = IIf(CheckBox3.Checked, 1, 0)
        HnSetSw(3) = IIf(CheckBox4.Checked, 1, 0)
        HnSetSw(4) = IIf(CheckBox5.Checked, 1, 0)
        HnSetSw(5) = IIf(CheckBox6.Checked, 1, 0)

    End Sub
    ''' <summary>
    ''' Four members each give a B and H pair to text boxes 00 to 07 in that order;
    ''' ControlToData_HariS reads them back in the same order.
    ''' </summary>
    Private Sub DataToControl_HariS()

        TxtHariS00.Text = Format(HarisUmi.B, "0.000")
        TxtHariS01.Text = Format(HarisUmi.H, "0.000")
        TxtHariS02.Text = Format(HarisRiku.B, "0.000")
        TxtHariS03.Text = Format(HarisRiku.H, "0.000")
        TxtHariS04.Text = Format(HarisLeft.B, "0.000")
        TxtHariS05.Text = Format(HarisLeft.H, "0.000")
        TxtHariS06.Text = Format(HarisRight.B, "0.000")
        TxtHariS07.Text = Format(HarisRight.H, "0.000")

    End Sub
    Private Sub ControlToData_HariS()

        HarisUmi.B = Val(TxtHariS00.Text)
        HarisUmi.H = Val(TxtHariS01.Text)
        HarisRiku.B = Val(TxtHariS02.Text)
        HarisRiku.H = Val(TxtHariS03.Text)
        HarisLeft.B = Val(TxtHariS04.Text)
        HarisLeft.H = Val(TxtHariS05.Text)
        HarisRight.B = Val(TxtHariS06.Text)
        HarisRight.H = Val(TxtHariS07.Text)

    End Sub
    ''' <summary>
    ''' Reads the per-position pile counts from KuiNGrid into KuiN and keeps KuiA, the flat pile
    ''' list ordered by Bno then Lno, in step with them. Existing pile data is kept where a position
    ''' still has piles.
    ''' </summary>
    Private Sub ControlToData_KuiN()
        Dim KuiNCopy As New List(Of List(Of Integer))
        Dim i, j, k As Integer
        Dim KuiSuCheck As Boolean
        Dim KuiTmp As New List(Of KuiInfo)
        Dim blockStart As Integer
        Dim p, q, r, s As Integer

        KuiNCopy.Clear()
        KuiNCopy = New List(Of List(Of Integer))
        ' KuiNCopy keeps the counts from before this edit; the adjustment below compares KuiN
        ' against it.
        For i = 0 To cntHariB - 1
            KuiNCopy.Add(New List(Of Integer))
            KuiNCopy(i) = New List(Of Integer)
            For j = 0 To cntHariL - 1
                KuiNCopy(i).Add(KuiN(i)(j))
            Next
        Next

        KuiSuCheck = False

        KuiNGrid.EndEdit()

        For i = 0 To cntHariB - 1
            For j = 0 To cntHariL - 1
                ' KuiNGrid is indexed with Bno as column and Lno as row, unlike the
                ' row-per-position grids.
                k = Val(KuiNGrid.Item(i, j).Value)
                If k <> KuiN(i)(j) Then
                    KuiSuCheck = True
                    KuiN(i)(j) = k
                End If
            Next
        Next

        ' A change to the number of beam positions forces a rebuild even when every count read the
        ' same.
        If cntHariChangeFlag = True Then KuiSuCheck = True

        ' Nothing is done when no count changed and KuiA already holds piles.
        If Not (KuiSuCheck = False And KuiA.Count > 0) Then
            If KuiA.Count = 0 Then
                '初回はKuiNの数値に従ってKuiAをセットする

                cntAllKui = 0
                KuiA.Clear()
                For i = 0 To cntHariB - 1
                    For j = 0 To cntHariL - 1
                        For k = 0 To KuiN(i)(j) - 1
                            KuiA.Add(New KuiInfo(i, j))
                            cntAllKui += 1
                        Next
                    Next
                Next

            Else
                '杭基礎も含めてその後の杭基礎はKuiNの数値にKuiAをあわせる
                ' KuiA is first rebuilt in position order at the old counts (KuiNCopy); the loops
                ' below then insert or remove the piles of each changed count.

                cntAllKui = 0

                KuiTmp.Clear()
                KuiTmp = New List(Of KuiInfo)
                For i = 0 To KuiA.Count - 1
                    KuiTmp.Add(KuiA(i))
                Next
                KuiA.Clear()

                For i = 0 To cntHariB - 1
                    For j = 0 To cntHariL - 1
                        For k = 0 To KuiNCopy(i)(j) - 1
                            Dim bFound As Boolean = False
                            ' The first old pile found at the same position is copied and taken
                            ' out of KuiTmp, so the next pile at that position picks up the next
                            ' old one. Existing pile data stays in its old order, and old piles
                            ' beyond the old count are dropped.
                            For cell_k = 0 To KuiTmp.Count - 1
                                If KuiTmp(cell_k).Bno = i And KuiTmp(cell_k).Lno = j Then
                                    KuiA.Add(New KuiInfo(KuiTmp(cell_k)))
                                    KuiTmp.RemoveAt(cell_k)
                                    bFound = True
                                    Exit For
                                End If
                            Next
                            ' A new position, or one with fewer old piles than its old count, gets a fresh
                            ' KuiInfo.
                            If bFound = False Then
                                KuiA.Add(New KuiInfo(i, j))
                            End If
                            cntAllKui += 1
                        Next
                    Next
                Next

                ' Positions are handled in order, and each search below scans KuiA again, so
                ' earlier inserts or removals cannot leave a stale index.
                For p = 0 To cntHariB - 1
                    For q = 0 To cntHariL - 1

                        If KuiN(p)(q) > KuiNCopy(p)(q) Then
                            '杭数が増えたときの処理
                            ' With no pile after the position, the new ones go to the end.
                            blockStart = KuiA.Count
                            If KuiNCopy(p)(q) = 0 Then
                                '梁位置上の杭が0本で杭数が増えた場合は、位置順で次にくる杭の前に挿入
                                r = -1
                                s = -1
                                For Kn As Integer = 0 To KuiA.Count - 1
                                    ' Positions are compared by the key Bno * 10 + Lno. The start
                                    ' r = s = -1 gives key -11, so a first pile beyond the target
                                    ' qualifies at once. Example: target (1,2) has key 12; with
                                    ' pile keys 0, 0, 11, 20 the match is index 3, where the
                                    ' previous key 11 is below 12 and 20 is above.
                                    If r * 10 + s < p * 10 + q And
                                        KuiA(Kn).Bno * 10 + KuiA(Kn).Lno > p * 10 + q Then
                                        blockStart = Kn
                                        Exit For
                                    Else
                                        r = KuiA(Kn).Bno
                                        s = KuiA(Kn).Lno
                                    End If
                                Next

                            Else
                                '杭数が0ではないので同じ梁位置上の杭の後に挿入
                                For c As Integer = 0 To KuiA.Count - 1
                                    ' blockStart is the first pile of this position; its old piles
                                    ' occupy blockStart to blockStart + old count - 1.
                                    If KuiA(c).Bno = p And KuiA(c).Lno = q Then
                                        blockStart = c
                                        Exit For
                                    End If
                                Next
                            End If

                            ' Each insert goes just after the old piles, so the new piles follow
                            ' them. Example: old 2, new 4 at blockStart 5 inserts twice at index
                            ' 7.
                            For g As Integer = 0 To KuiN(p)(q) - KuiNCopy(p)(q) - 1
                                KuiA.Insert(blockStart + KuiNCopy(p)(q), New KuiInfo(p, q))
                            Next

                        ElseIf KuiN(p)(q) < KuiNCopy(p)(q) Then
                            '杭数が減ったときの処理　後ろから消える
                            blockStart = KuiA.Count
                            ' blockStart is the first pile of this position.
                            For i = 0 To KuiA.Count - 1
                                If KuiA(i).Bno = p And KuiA(i).Lno = q Then
                                    blockStart = i
                                    Exit For
                                End If
                            Next
                            ' Removing from the highest index down keeps the lower indices valid.
                            ' Example: old 4, new 2 removes blockStart + 3, then blockStart + 2,
                            ' so the first two piles stay.
                            For i = KuiNCopy(p)(q) - 1 To KuiN(p)(q) Step -1
                                KuiA.RemoveAt(blockStart + i)
                            Next
                        End If
                    Next
                Next

                ' After inserts and removals, the total is taken from the list itself.
                cntAllKui = KuiA.Count
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reads cntAllKui rows of KuiAGrid into the matching KuiA entries, so the grid must have at
    ''' least that many rows in KuiA order.
    ''' </summary>
    Private Sub ControlToData_KuiA()

        Dim Grid As AEC_GRID
        Dim i As Integer

        Grid = KuiAGrid
        Grid.EndEdit()

        With Grid
            For i = 0 To cntAllKui - 1
                KuiA(i).x = Val(.Item(0, i).Value)
                KuiA(i).y = Val(.Item(1, i).Value)
                KuiA(i).z = Val(.Item(2, i).Value)

                KuiA(i).fai = Val(.Item(5, i).Value)
                KuiA(i).T1 = Val(.Item(6, i).Value)
                KuiA(i).La = Val(.Item(7, i).Value)
                KuiA(i).Lu = Val(.Item(8, i).Value)
                KuiA(i).tht = Val(.Item(9, i).Value)
                KuiA(i).thtB = Val(.Item(10, i).Value)
                KuiA(i).L1 = Val(.Item(11, i).Value)
                ' Columns 3, 4 and 12 are text choices, mapped below; the rest are read as numbers
                ' with Val.
                KuiA(i).T2 = Val(.Item(13, i).Value)

                ' Any text other than this exact choice, including blank, gives psw = 1.
                If .Item(3, i).Value = "杭頭位置" Then
                    KuiA(i).psw = 0
                Else
                    KuiA(i).psw = 1
                End If

                ' Materials map to 0, 1 and 2 in the order tested; anything else, including blank,
                ' becomes 3. Column 12 uses the same mapping for Tp2.
                If .Item(4, i).Value = "SKK400" Then
                    KuiA(i).Tp1 = 0
                ElseIf .Item(4, i).Value = "SKK490" Then
                    KuiA(i).Tp1 = 1
                ElseIf .Item(4, i).Value = "SM490Y相当" Then
                    KuiA(i).Tp1 = 2
                Else
                    KuiA(i).Tp1 = 3
                End If

                If .Item(12, i).Value = "SKK400" Then
                    KuiA(i).Tp2 = 0
                ElseIf .Item(12, i).Value = "SKK490" Then
                    KuiA(i).Tp2 = 1
                ElseIf .Item(12, i).Value = "SM490Y相当" Then
                    KuiA(i).Tp2 = 2
                Else
                    KuiA(i).Tp2 = 3
                End If
            Next
        End With

        Grid = Nothing


    End Sub

    ''' <summary>
    ''' Fills only the grid cells; KuiA gets the values when ControlToData_KuiA reads the grid.
    ''' </summary>
    Private Sub BtnKuiA_x_Click(sender As Object, e As EventArgs) Handles BtnKuiA_x.Click
        Dim MsgForm As MessageBoxYNC

        MsgForm = New MessageBoxYNC("実行確認", "梁位置より杭ｘ、ｙ座標をセットします。よろしいですか？", 2)
        MsgForm.ShowDialog()
        If MsgForm.result = 0 Then
            For cell_k = 0 To cntAllKui - 1
                ' x comes from HariL indexed by the pile's Bno, y from HariB indexed by its Lno.
                KuiAGrid.Item(0, cell_k).Value = Format(HariL(KuiA(cell_k).Bno).x, "0.000")

                KuiAGrid.Item(1, cell_k).Value = Format(HariB(KuiA(cell_k).Lno).y, "0.000")
            Next
        End If
        MsgForm.Dispose()
    End Sub

    Private Sub BtnKuiA_z_Click(sender As Object, e As EventArgs) Handles BtnKuiA_z.Click

        Dim MsgForm As MessageBoxYNC
        Dim i, j As Integer
        Dim z, zh As Double

        ' z = TnbGL - HosouT - ShobanT - HariL(Bno).H - Ha + zh. Example: 10 - 0.08 - 0.3 - 1.5 -
        ' 2.0 = 6.12 before zh is added.
        MsgForm = New MessageBoxYNC("実行確認", "梁位置より上部工下端の杭ｚ座標をセットします。よろしいですか？", 2)
        MsgForm.ShowDialog()
        If MsgForm.result = 0 Then

            z = 0
            zh = 0
            ' With KkfSetSw = 0 every pile in a Bno group uses the Lno = 0 entry Kkf(i)(0);
            ' otherwise each pile uses its own Kkf(i)(j).
            If KkfSetSw = 0 Then
                For cell_k = 0 To cntAllKui - 1
                    i = KuiA(cell_k).Bno
                    z = TnbGL - HosouT - ShobanT - HariL(i).H - Kkf(i)(0).Ha

                    ' The value that CalTool.cal_grad_simple leaves in zh is added to z, using the
                    ' beam's x and TnbKb * 100.
                    CalTool.cal_grad_simple(0, HariL(i).x, TnbKb * 100, zh)
                    z = z + zh

                    KuiAGrid.Item(2, cell_k).Value = Format(z, "0.000")
                Next
            Else
                For cell_k = 0 To cntAllKui - 1
                    i = KuiA(cell_k).Bno
                    j = KuiA(cell_k).Lno
                    z = TnbGL - HosouT - ShobanT - HariL(i).H - Kkf(i)(j).Ha

                    CalTool.cal_grad_simple(0, HariL(i).x, TnbKb * 100, zh)
                    z = z + zh

                    KuiAGrid.Item(2, cell_k).Value = Format(z, "0.000")
                Next
            End If
        End If
        MsgForm.Dispose()

    End Sub

    Private Sub BtnKuiPic_Click(sender As Object, e As EventArgs) Handles BtnKuiPic.Click
        ' Toggles the splitter between 24 and 305 and swaps the button image, where index 1 goes
        ' with the narrow state and index 0 with the wide one.
        If KuiDispSw Then
            SplitContainer1.SplitterDistance = 24
            KuiDispSw = False

            BtnKuiPic.Image = ImageList1.Images(1)
        Else
            SplitContainer1.SplitterDistance = 305
            KuiDispSw = True

            BtnKuiPic.Image = ImageList1.Images(0)
        End If

    End Sub
    Private Sub DataToControl_HariKkf()

        ' The "0" format shows HariKkfNo as a whole number.
        TxtHariKkf01.Text = HariKkfNo.ToString("0")
        TxtHariKkf02.Text = HariKkfB.ToString("0.000")

    End Sub
    Private Sub ControlToData_HariKkf()

        ' Val yields a Double; the assignment to HariKkfNo follows that field's declared type.
        HariKkfNo = Val(TxtHariKkf01.Text)
        HariKkfB = Val(TxtHariKkf02.Text)

    End Sub


End Class
End Namespace
