Namespace IfcMaker
Partial Module FileIO
    ''' <summary>
    ''' Writes the model beside the exe as AS-3DModel.csv (Shift_JIS) in the records the converter
    ''' reads: LENGTHUNIT, the layers, then one record per part by its class.
    ''' </summary>
    Sub writeAS3DM(pp As AsPltParts)
        ' Invariant formatting always writes a dot as the decimal point, which keeps numbers from
        ' clashing with the comma separators.
        Dim f = Function(d As Double) d.ToString(Globalization.CultureInfo.InvariantCulture)
        ' Writes the first n points as flat x,y,z triples joined by commas.
        Dim pts = Function(p() As OpenTK.Vector3d, n As Integer) String.Join(",", p.Take(n).Select(Function(q) f(q.X) & "," & f(q.Y) & "," & f(q.Z)))
        ' An existing AS-3DModel.csv is overwritten, not appended to.
        Using sw As New IO.StreamWriter(Application.StartupPath & "\AS-3DModel.csv", False, Text.Encoding.GetEncoding("shift_jis"))
            sw.WriteLine("LENGTHUNIT," & pp.LengthUnitSw)
            For Each ly In pp.layer
                sw.WriteLine("LAYER," & ly.No & "," & ly.name & "," & ly.BlockNo & "," & ly.cR & "," & ly.cG & "," & ly.cB & "," & f(ly.cA))
            Next
            For Each it In pp.Item
                Dim rec As String = ""
                If TypeOf it Is CSwept34 Then
                    Dim s As CSwept34 = it
                    ' The SWEPT tag carries the point count, followed by the points, the length
                    ' and the direction as an integer.
                    rec = "SWEPT" & s.npnt & "," & pts(s.pnt, s.npnt) & "," & f(s.length) & "," & CInt(s.hk)
                ElseIf TypeOf it Is CPrism34 Then
                    Dim s As CPrism34 = it
                    rec = "PRISM" & s.mpnt & "," & pts(s.pnt, s.npnt)
                ElseIf TypeOf it Is CSweptC Then
                    Dim s As CSweptC = it
                    ' Two centre points, the outer and inner diameters, the segment count, the cut
                    ' switch and the start and end angles.
                    rec = "SWEPTC," & pts({s.ps, s.pe}, 2) & "," & f(s.D) & "," & f(s.Di) & "," & s.cirnum & "," & s.cutsw & "," & f(s.anglest) & "," & f(s.angleed)
                ElseIf TypeOf it Is CPyramid4 Then
                    Dim s As CPyramid4 = it
                    ' A pyramid always writes five points.
                    rec = "PYRAMID4," & pts(s.pnt, 5)
                End If
                ' Every record ends with the layer number and the colour, alpha included.
                sw.WriteLine(rec & "," & it.layerNo & "," & it.cR & "," & it.cG & "," & it.cB & "," & f(it.cA))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Writes the volume (m3, from CalVolume) of each layer and the total, Shift_JIS.
    ''' </summary>
    Sub writeVolume(pp As AsPltParts, path As String)
        Using sw As New IO.StreamWriter(path, False, Text.Encoding.GetEncoding("shift_jis"))
            sw.WriteLine("レイヤー,体積(m3)")
            For Each ly In pp.layer
                ' A layer with no parts is written with a volume of 0.
                sw.WriteLine(ly.name & "," & pp.Item.Where(Function(it) it.layerNo = ly.No).Sum(Function(it) it.volume).ToString(Globalization.CultureInfo.InvariantCulture))
            Next
            ' The total sums every part, including any part whose layer number matches no listed
            ' layer.
            sw.WriteLine("合計," & pp.Item.Sum(Function(it) it.volume).ToString(Globalization.CultureInfo.InvariantCulture))
        End Using
    End Sub
End Module
End Namespace
