Namespace IfcMaker
Module CalMarume
    ''' <summary>
    ''' 四捨五入（digits: 小数点以下の桁数）
    ''' </summary>
    Public Function marume(value As Double, digits As Integer) As Double
        ' Converting to Decimal keeps decimal halves such as 2.675 exact, so they round away from
        ' zero.
        Return CDbl(Math.Round(CDec(value), digits, MidpointRounding.AwayFromZero))
    End Function
End Module
End Namespace
