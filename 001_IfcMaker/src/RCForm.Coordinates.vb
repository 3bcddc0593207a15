' Derives plan coordinates for a rectangle of width jw along X and length jl along Y from the
' spacing and width arrays in RCData.rck and RCData.hr. createHInterval copies only nonzero
' spacings into compact lists. createKCount groups each zero spacing with the nonzero one before
' it and builds a grid of cell counts. createZahyou computes start and end extents, and
' createHLine builds two edge lines per member plus edge bands. Y offsets run down from jl and X
' offsets run right from 0, and createHLine reads hip and hira, so the parameterless
' createHInterval must run before it.
Option Explicit On

Imports AECLicense2.AECLicense2

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps only nonzero spacings among the first hpc kip and first hrac kira entries, in order;
    ''' for kip = [1000, 0, 2000], hip becomes [1000, 2000], so hip indices stop matching kip
    ''' indices once a zero is dropped.
    ''' </summary>
    Public Sub createHInterval()
        '通し配筋間隔まで
        hip = New List(Of Double)
        For i As Integer = 0 To RCData.rck.hpc - 1
            If RCData.rck.kip(i) <> 0.0 Then
                hip.Add(RCData.rck.kip(i))
            End If
        Next
        hira = New List(Of Double)
        For i As Integer = 0 To RCData.rck.hrac - 1
            If RCData.rck.kira(i) <> 0.0 Then
                hira.Add(RCData.rck.kira(i))
            End If
        Next
        '通し配筋間隔まで
    End Sub

    ''' <summary>
    ''' Same filtering as the parameterless overload, but bounded by kpc and krac of the given data
    ''' and written to hipO and hiraO, leaving hip and hira untouched.
    ''' </summary>
    Public Sub createHInterval(data As AS_Root)
        '通し配筋幅一層まで
        hipO = New List(Of Double)
        For i As Integer = 0 To data.rck.kpc - 1
            If data.rck.kip(i) <> 0.0 Then
                hipO.Add(data.rck.kip(i))
            End If
        Next
        hiraO = New List(Of Double)
        For i As Integer = 0 To data.rck.krac - 1
            If data.rck.kira(i) <> 0.0 Then
                hiraO.Add(data.rck.kira(i))
            End If
        Next
        '通し配筋幅一層まで
    End Sub

    Public Sub createKCount(data As AS_Root)
        kc = New List(Of List(Of Integer))
        kcra = New List(Of Integer)
        kcp = New List(Of Integer)
        pNo = New List(Of Integer)
        raNo = New List(Of Integer)

        Dim count As Integer = 0
        ' A nonzero spacing opens a new group and a zero widens the group before it; a leading
        ' zero opens the first group because there is none to widen. For kira = [500, 0, 0, 600],
        ' kcra becomes [3, 1].
        For i = 0 To data.rck.krac - 1
            If data.rck.kira(i) = 0.0 Then
                If i = 0 Then
                    kcra.Add(1)
                    count = count + 1
                Else
                    kcra(count - 1) = kcra(count - 1) + 1
                End If
            Else
                kcra.Add(1)
                count = count + 1
            End If
        Next

        count = 0
        ' Expands group sizes back to one entry per original index, giving raNo = [0, 0, 0, 1] for
        ' the example above.
        For i = 0 To kcra.Count - 1
            For j = 0 To kcra(i) - 1
                raNo.Add(count)
            Next
            count = count + 1
        Next


        count = 0
        ' Same grouping for kip, producing kcp and then pNo.
        For i = 0 To data.rck.kpc - 1
            If data.rck.kip(i) = 0.0 Then
                If i = 0 Then
                    kcp.Add(1)
                    count = count + 1
                Else
                    kcp(count - 1) = kcp(count - 1) + 1
                End If
            Else
                kcp.Add(1)
                count = count + 1
            End If
        Next

        count = 0
        For i = 0 To kcp.Count - 1
            For j = 0 To kcp(i) - 1
                pNo.Add(count)
            Next
            count = count + 1
        Next


        ' Each cell is the product of the two group sizes, so kcra needs at least hrac entries and
        ' kcp at least hpc, or the indexing throws.
        For i = 0 To data.rck.hrac - 1
            kc.Add(New List(Of Integer))
            For j = 0 To data.rck.hpc - 1
                kc(i).Add(kcra(i) * kcp(j))
            Next
        Next
    End Sub

    Public Sub createZahyou()
        sX = 0.0
        esX = 0.0
        Dim hlsm As Double = 0.0
        ' hlsm and hrsm are the totals of all spacings along X and along Y.
        For i As Integer = 0 To RCData.rck.hrac - 1
            hlsm = hlsm + RCData.rck.kira(i)
        Next
        gX = 0.0
        egX = 0.0
        Dim hrsm As Double = 0.0
        For i As Integer = 0 To RCData.rck.hpc - 1
            hrsm = hrsm + RCData.rck.kip(i)
        Next
        rY = 0.0
        erY = 0.0
        lY = 0.0
        elY = 0.0

        ' Kind 1 puts the first member flush at X = 0, so its start is its full width; other kinds
        ' centre it at kira(0) and take its right face. Only kind 0 gives a nonzero esX, the band
        ' width hralkw.
        If RCData.hr.hra.hras.hralkk = 0 Then
            sX = RCData.rck.kira(0) + RCData.hr.hra.hras.hraw(0) / 2.0
            esX = RCData.hr.hra.hras.hralkw
        ElseIf RCData.hr.hra.hras.hralkk = 1 Then
            sX = RCData.hr.hra.hras.hraw(0)
            esX = 0.0
        Else
            sX = RCData.rck.kira(0) + RCData.hr.hra.hras.hraw(0) / 2.0
            esX = 0.0
        End If

        ' Mirrors the left side: kind 1 sets the last member flush with jw, otherwise the start is
        ' half a width before the summed spacing; egX stays at jw unless kind 0 pulls it in by
        ' hrarkw.
        If RCData.hr.hra.hras.hrarkk = 0 Then
            gX = hlsm - RCData.hr.hra.hras.hraw(RCData.rck.hrac - 1) / 2.0
            egX = RCData.rck.jw - RCData.hr.hra.hras.hrarkw
        ElseIf RCData.hr.hra.hras.hrarkk = 1 Then
            gX = RCData.rck.jw - RCData.hr.hra.hras.hraw(RCData.rck.hrac - 1)
            egX = RCData.rck.jw
        Else
            gX = hlsm - RCData.hr.hra.hras.hraw(RCData.rck.hrac - 1) / 2.0
            egX = RCData.rck.jw
        End If

        ' Y runs downward from jl: with jl = 6000, hrsm = 3000 and a last width of 300, kind 0 or
        ' any other kind gives rY = 3150, while kind 1 gives rY = 300.
        If RCData.hr.hp.hps.hprkk = 0 Then
            rY = RCData.rck.jl - hrsm + RCData.hr.hp.hps.hpw(RCData.rck.hpc - 1) / 2.0
            erY = RCData.hr.hp.hps.hprkw
        ElseIf RCData.hr.hp.hps.hprkk = 1 Then
            rY = RCData.hr.hp.hps.hpw(RCData.rck.hpc - 1)
            erY = 0.0
        Else
            rY = RCData.rck.jl - hrsm + RCData.hr.hp.hps.hpw(RCData.rck.hpc - 1) / 2.0
            erY = 0.0
        End If

        ' Top side: the first member is centred at jl - kip(0) and lY is its lower face; kind 1
        ' puts the member flush with jl instead.
        If RCData.hr.hp.hps.hplkk = 0 Then
            lY = RCData.rck.jl - RCData.rck.kip(0) - RCData.hr.hp.hps.hpw(0) / 2.0
            elY = RCData.rck.jl - RCData.hr.hp.hps.hplkw
        ElseIf RCData.hr.hp.hps.hplkk = 1 Then
            lY = RCData.rck.jl - RCData.hr.hp.hps.hpw(0)
            elY = RCData.rck.jl
        Else
            lY = RCData.rck.jl - RCData.rck.kip(0) - RCData.hr.hp.hps.hpw(0) / 2.0
            elY = RCData.rck.jl
        End If
    End Sub


    ''' <summary>
    ''' Each HariLine gets one line in lsl and one in rgl, spanning the full width for horizontal
    ''' members and the full length for vertical ones.
    ''' </summary>
    Public Sub createHLine()
        hpl = New List(Of HariLine)
        khpl = New List(Of HariLine)
        hral = New List(Of HariLine)
        khral = New List(Of HariLine)

        Dim hrsm As Double = 0.0
        For i As Integer = 0 To RCData.rck.hpc - 1
            hpl.Add(New HariLine())
            ' Indexes the filtered hip list by member number, so hip needs at least hpc entries;
            ' hira below likewise needs hrac.
            hrsm = hrsm + hip(i)

            If i = 0 And RCData.hr.hp.hps.hplkk = 1 Then
                Dim y As Double = RCData.rck.jl
                hpl(i).lsl.Add(New Line(0.0, y, RCData.rck.jw, y))
                Dim rightY As Double = RCData.rck.jl - RCData.hr.hp.hps.hpw(i)
                hpl(i).rgl.Add(New Line(0.0, rightY, RCData.rck.jw, rightY))
            ElseIf i = RCData.rck.hpc - 1 And RCData.hr.hp.hps.hprkk = 1 Then
                Dim y As Double = RCData.hr.hp.hps.hpw(i)
                hpl(i).lsl.Add(New Line(0.0, y, RCData.rck.jw, y))
                Dim rightY As Double = 0.0
                hpl(i).rgl.Add(New Line(0.0, rightY, RCData.rck.jw, rightY))
            Else
                ' For jl = 6000, a cumulative spacing of 3000 and a width of 300, lsl sits at 3150
                ' and rgl at 2850, so lsl is the face nearer jl.
                Dim y As Double = RCData.rck.jl - hrsm + RCData.hr.hp.hps.hpw(i) / 2.0
                hpl(i).lsl.Add(New Line(0.0, y, RCData.rck.jw, y))
                Dim rightY As Double = RCData.rck.jl - hrsm - RCData.hr.hp.hps.hpw(i) / 2.0
                hpl(i).rgl.Add(New Line(0.0, rightY, RCData.rck.jw, rightY))
            End If
        Next

        ' khpl(0) is the band along Y = jl and khpl(1) the band along Y = 0; for kinds other than
        ' 0 both lines coincide, giving a zero-width band.
        khpl.Add(New HariLine())
        If RCData.hr.hp.hps.hplkk = 0 Then
            khpl(0).lsl.Add(New Line(0.0, RCData.rck.jl, RCData.rck.jw, RCData.rck.jl))
            khpl(0).rgl.Add(New Line(0.0, RCData.rck.jl - RCData.hr.hp.hps.hplkw, RCData.rck.jw, RCData.rck.jl - RCData.hr.hp.hps.hplkw))
        Else
            khpl(0).lsl.Add(New Line(0.0, RCData.rck.jl, RCData.rck.jw, RCData.rck.jl))
            khpl(0).rgl.Add(New Line(0.0, RCData.rck.jl, RCData.rck.jw, RCData.rck.jl))
        End If

        khpl.Add(New HariLine())
        If RCData.hr.hp.hps.hprkk = 0 Then
            khpl(1).lsl.Add(New Line(0.0, RCData.hr.hp.hps.hprkw, RCData.rck.jw, RCData.hr.hp.hps.hprkw))
            khpl(1).rgl.Add(New Line(0.0, 0.0, RCData.rck.jw, 0.0))
        Else
            khpl(1).lsl.Add(New Line(0.0, 0.0, RCData.rck.jw, 0.0))
            khpl(1).rgl.Add(New Line(0.0, 0.0, RCData.rck.jw, 0.0))
        End If

        Dim hlsm As Double = 0.0
        For i As Integer = 0 To RCData.rck.hrac - 1
            hral.Add(New HariLine())
            hlsm = hlsm + hira(i)

            If i = 0 And RCData.hr.hra.hras.hralkk = 1 Then
                Dim x As Double = 0.0
                hral(i).lsl.Add(New Line(x, 0.0, x, RCData.rck.jl))
                Dim rx As Double = RCData.hr.hra.hras.hraw(i)
                hral(i).rgl.Add(New Line(rx, 0.0, rx, RCData.rck.jl))
            ElseIf i = RCData.rck.hrac - 1 And RCData.hr.hra.hras.hrarkk = 1 Then
                Dim x As Double = RCData.rck.jw - RCData.hr.hra.hras.hraw(i)
                hral(i).lsl.Add(New Line(x, 0.0, x, RCData.rck.jl))
                Dim rx As Double = RCData.rck.jw
                hral(i).rgl.Add(New Line(rx, 0.0, rx, RCData.rck.jl))
            Else
                ' Vertical faces sit at the cumulative spacing minus and plus half the width, so
                ' lsl is the face nearer X = 0.
                Dim x As Double = hlsm - RCData.hr.hra.hras.hraw(i) / 2.0
                hral(i).lsl.Add(New Line(x, 0.0, x, RCData.rck.jl))
                Dim rx As Double = hlsm + RCData.hr.hra.hras.hraw(i) / 2.0
                hral(i).rgl.Add(New Line(rx, 0.0, rx, RCData.rck.jl))
            End If
        Next

        ' khral(0) is the band starting at X = 0 with width hralkw and khral(1) the band ending at
        ' jw with width hrarkw; both collapse onto their edge for kinds other than 0.
        khral.Add(New HariLine())
        If RCData.hr.hra.hras.hralkk = 0 Then
            khral(0).lsl.Add(New Line(0.0, 0.0, 0.0, RCData.rck.jl))
            khral(0).rgl.Add(New Line(RCData.hr.hra.hras.hralkw, 0.0, RCData.hr.hra.hras.hralkw, RCData.rck.jl))
        Else
            khral(0).lsl.Add(New Line(0.0, 0.0, 0.0, RCData.rck.jl))
            khral(0).rgl.Add(New Line(0.0, 0.0, 0.0, RCData.rck.jl))
        End If

        khral.Add(New HariLine())
        If RCData.hr.hra.hras.hrarkk = 0 Then
            khral(1).lsl.Add(New Line(RCData.rck.jw - RCData.hr.hra.hras.hrarkw, 0.0, RCData.rck.jw - RCData.hr.hra.hras.hrarkw, RCData.rck.jl))
            khral(1).rgl.Add(New Line(RCData.rck.jw, 0.0, RCData.rck.jw, RCData.rck.jl))
        Else
            khral(1).lsl.Add(New Line(RCData.rck.jw, 0.0, RCData.rck.jw, RCData.rck.jl))
            khral(1).rgl.Add(New Line(RCData.rck.jw, 0.0, RCData.rck.jw, RCData.rck.jl))
        End If
    End Sub

End Class
End Namespace
