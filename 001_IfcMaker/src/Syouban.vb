' Maps the 床版設定 XML element onto numeric fields. An element missing from the file leaves its field
' at 0, and this includes sSW and base, which have no initializer.
Option Strict Off
Imports System.Xml.Serialization
Namespace IfcMaker
<XmlRoot("床版設定")> Public Class Syouban
    <XmlElement("詳細SW")> Public sSW As Integer
    <XmlElement("ベース")> Public base As Double
    <XmlElement("内部")> Public inside As Double = 0
    <XmlElement("端部-法線直角方向海側")> Public edgeRAS As Double = 0
    <XmlElement("端部-法線直角方向陸側")> Public edgeRAG As Double = 0
    <XmlElement("端部-法線平行方向左側")> Public edgePL As Double = 0
    <XmlElement("端部-法線平行方向右側")> Public edgePR As Double = 0
End Class
End Namespace
