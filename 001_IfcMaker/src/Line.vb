' Plain geometry holders with public fields and no behaviour: 2D and 3D segments, containers that
' split those segments into two or four lists, and point, position and pair records. None of these
' classes carries XML attributes or validation. Because they are classes, instances are shared by
' reference, so a segment added to two lists is a single object.
Option Strict Off
Namespace IfcMaker
''' <summary>
''' Keeps 2D segments in two separate lists, lsl and rgl. Both lists are created with the instance,
''' so they are not Nothing unless a caller reassigns them.
''' </summary>
Public Class HariLine
    Public lsl As New List(Of Line)
    Public rgl As New List(Of Line)
    Sub New()
        lsl.Clear()
        rgl.Clear()
    End Sub
End Class
''' <summary>
''' Works like HariLine but holds 3D segments split across four lists, and each list starts empty.
''' </summary>
Public Class HariLine3D
    Public tlsl As New List(Of Line3D)
    Public trgl As New List(Of Line3D)
    Public blsl As New List(Of Line3D)
    Public brgl As New List(Of Line3D)
    Sub New()
        tlsl.Clear()
        trgl.Clear()
        blsl.Clear()
        brgl.Clear()
    End Sub
End Class
''' <summary>
''' Represents a segment from (x1, y1) to (x2, y2). The parameterless constructor leaves both ends
''' at the origin, which gives a zero-length segment.
''' </summary>
Public Class Line
    Public x1 As Double = 0
    Public y1 As Double = 0
    Public x2 As Double = 0
    Public y2 As Double = 0
    Public Sub New()
    End Sub
    Public Sub New(_x1 As Double, _y1 As Double, _x2 As Double, _y2 As Double)
        x1 = _x1
        y1 = _y1
        x2 = _x2
        y2 = _y2
    End Sub
End Class
Public Class Line3D
    Public x1 As Double = 0
    Public y1 As Double = 0
    Public z1 As Double = 0
    Public x2 As Double = 0
    Public y2 As Double = 0
    Public z2 As Double = 0
    Public Sub New()
    End Sub
    Public Sub New(_x1 As Double, _y1 As Double, _z1 As Double, _x2 As Double, _y2 As Double, _z2 As Double)
        x1 = _x1
        y1 = _y1
        z1 = _z1
        x2 = _x2
        y2 = _y2
        z2 = _z2
    End Sub
End Class
Public Class HZahyou
    Public lsx As Double = 0
    Public lsy As Double = 0
    Public lgx As Double = 0
    Public lgy As Double = 0
    Public rsx As Double = 0
    Public rsy As Double = 0
    Public rgx As Double = 0
    Public rgy As Double = 0
End Class
''' <summary>
''' jk is 2 only when the parameterless constructor is used. The five-argument constructor always
''' sets it from _jk, so passing 0 there gives 0.
''' </summary>
Public Class JHZElement
    Public px As Double = 0
    Public py As Double = 0
    Public rax As Double = 0
    Public ray As Double = 0
    Public jk As Integer = 2
    Public Sub New()
    End Sub
    Public Sub New(_px As Double, _py As Double, _rax As Double, _ray As Double, _jk As Integer)
        px = _px
        py = _py
        rax = _rax
        ray = _ray
        jk = _jk
    End Sub
End Class
''' <summary>
''' Three-dimensional counterpart of JHZElement, with the same jk default of 2.
''' </summary>
Public Class WHZElement
    Public px As Double = 0
    Public py As Double = 0
    Public pz As Double = 0
    Public rax As Double = 0
    Public ray As Double = 0
    Public raz As Double = 0
    Public jk As Integer = 2
    Public Sub New()
    End Sub
    Public Sub New(_px As Double, _py As Double, _pz As Double, _rax As Double, _ray As Double, _raz As Double, _jk As Integer)
        px = _px
        py = _py
        pz = _pz
        rax = _rax
        ray = _ray
        raz = _raz
        jk = _jk
    End Sub
End Class
Public Class XYZElement
    Public X As Double = 0
    Public Y As Double = 0
    Public Z As Double = 0
    Public Sub New()
    End Sub
    Public Sub New(_X As Double, _Y As Double, _Z As Double)
        X = _X
        Y = _Y
        Z = _Z
    End Sub
End Class
Public Class HEElement
    Public sxy As Double = 0
    Public exy As Double = 0
End Class
End Namespace
