Namespace IfcMaker
''' <summary>
''' 入力用グリッド（デザイナーが設定する AEC_ 系の設定値を保持する）
''' </summary>
Public Class GARDENIA_GRID
    Inherits DataGridView

    ''' <summary>
    ''' Of the settings below, only the two NotEdit colours are read in this file, by
    ''' Set_GridofCellEditData.
    ''' </summary>
    Public Property AEC_Cell_Col_Flg As Boolean = True
    Public Property AEC_Cell_EditFlg As Boolean = True
    Public Property AEC_Cell_MAX_Value As Double = 0.0R
    Public Property AEC_Cell_MIN_Value As Double = 0.0R
    Public Property AEC_CellBackColorNotEdit As Color = Color.LightGray
    Public Property AEC_CellColorCheckOn As Color = Color.LightGreen
    Public Property AEC_CellForeColorNotEdit As Color = Color.Black
    Public Property AEC_CellPst_ReadOnlyFlg As Boolean
    Public Property AEC_EnterFlg As Boolean
    Public Property AEC_GridName As String = ""
    Public Property AEC_Gyo_CFlg As Boolean
    Public Property AEC_Gyo_Nmax As Integer
    Public Property AEC_HelpMsgCtl As Control
    Public Property AEC_HelpMsgFlag As Boolean
    Public Property AEC_Img_Click_Flg As Boolean = True
    Public Property AEC_Img_Enb_Change As Integer
    Public Property AEC_KeyCmdDelFlg As Boolean
    Public Property AEC_LeaveEv_Flg As Integer
    Public Property AEC_LineMenuFlag As Boolean
    Public Property AEC_LineNoFlag As Boolean
    Public Property AEC_ReadOnly_Flg As Boolean
    Public Property AEC_RowCount As Integer
    Public Property AEC_SelectCellColor_Flg As Boolean
    Public Property AEC_Txt_Enb_Change As Integer

    ''' <summary>
    ''' セル編集データの設定
    ''' </summary>
    Public Sub Set_GridofCellEditData()
        ' 編集不可のセルは NotEdit の色、その他はグリッドの既定の色
        For Each row As DataGridViewRow In Rows
            ' Each cell's colour follows its ReadOnly flag only at the moment of this call, so
            ' rerun it after ReadOnly changes or the colours go stale.
            For Each cell As DataGridViewCell In row.Cells
                ' Color.Empty clears the cell's own colour so the cell inherits the grid's style
                ' again, which lets a cell that becomes editable drop the NotEdit colour.
                cell.Style.BackColor = If(cell.ReadOnly, AEC_CellBackColorNotEdit, Color.Empty)
                cell.Style.ForeColor = If(cell.ReadOnly, AEC_CellForeColorNotEdit, Color.Empty)
            Next
        Next
        ' Invalidate requests a repaint so the new colours show at once.
        Invalidate()
    End Sub
End Class

''' <summary>
''' Adds nothing of its own and inherits every AEC_ setting and Set_GridofCellEditData from
''' GARDENIA_GRID.
''' </summary>
Public Class AEC_GRID
    Inherits GARDENIA_GRID
End Class
End Namespace
