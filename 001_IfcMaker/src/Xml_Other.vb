' Holds a single 梁拡幅 entry: hno stored as a Double and the width kw, both defaulting to 0.
Option Strict Off
Imports System.Xml.Serialization
Namespace IfcMaker
<XmlRoot("その他設定")> Public Class Other
    <XmlElement("梁拡幅")> Public hk As New HariKW
End Class
<XmlRoot("梁拡幅")> Public Class HariKW
    <XmlElement("対象梁No")> Public hno As Double = 0
    <XmlElement("拡幅幅")> Public kw As Double = 0
End Class
End Namespace
