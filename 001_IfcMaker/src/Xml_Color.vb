' Reads and writes a list of per-layer RGB colours. Color_Root has no XmlRoot, so as a root it
' takes its class name, and lc stays Nothing when 色設定 is absent.
Option Strict Off
Imports System.Xml.Serialization
Namespace IfcMaker
Public Class Color_Root
    <XmlElement("色設定")> Public lc As LayerColor
End Class
<XmlRoot("色設定")> Public Class LayerColor
    <XmlElement("レイヤ")> Public rgb As New List(Of RGB)
    Sub New()
        rgb.Clear()
    End Sub
End Class
<XmlRoot("レイヤ")> Public Class RGB
    <XmlElement("レイヤ名")> Public name As String = ""
    <XmlElement("R")> Public R As Integer = 255
    <XmlElement("G")> Public G As Integer = 255
    <XmlElement("B")> Public B As Integer = 255
End Class
End Namespace
