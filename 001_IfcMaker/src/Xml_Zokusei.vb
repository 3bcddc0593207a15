' Holds named attribute sets at four levels: プロジェクト, 地理, 施設, and each 施設区分 with its 構造 entries.
' Every level reuses ZokuseiC, a named category that holds name/value string pairs. Unlike the
' inner lists, zp, zs, zb and zbs have no initializer, so each stays Nothing when its element is
' missing.
Option Strict Off
Imports System.Xml.Serialization
Namespace IfcMaker
<XmlRoot("属性情報")> Public Class Zokusei
    <XmlElement("プロジェクト")> Public zp As ZokuseiP
    <XmlElement("地理")> Public zs As ZokuseiS
    <XmlElement("施設")> Public zb As ZokuseiB
    <XmlElement("施設区分")> Public zbs As List(Of ZokuseiBS)
End Class
<XmlRoot("プロジェクト")> Public Class ZokuseiP
    <XmlElement("プロジェクト名")> Public name As String = ""
    <XmlElement("プロジェクト情報")> Public zpc As New List(Of ZokuseiC)
    Sub New()
        zpc.Clear()
    End Sub
End Class
<XmlRoot("地理")> Public Class ZokuseiS
    <XmlElement("地理名")> Public name As String = ""
    <XmlElement("地理情報")> Public zsc As New List(Of ZokuseiC)
    Sub New()
        zsc.Clear()
    End Sub
End Class
<XmlRoot("施設")> Public Class ZokuseiB
    <XmlElement("施設名")> Public name As String = ""
    <XmlElement("施設情報")> Public zbc As New List(Of ZokuseiC)
    Sub New()
        zbc.Clear()
    End Sub
End Class
<XmlRoot("施設区分")> Public Class ZokuseiBS
    <XmlElement("施設区分名")> Public name As String = ""
    <XmlElement("施設区分情報")> Public zbsc As New List(Of ZokuseiC)
    <XmlElement("構造")> Public zbep As New List(Of ZokuseiBEP)
    Sub New()
        zbsc.Clear()
        zbep.Clear()
    End Sub
End Class
<XmlRoot("構造")> Public Class ZokuseiBEP
    <XmlElement("構造名")> Public name As String = ""
    <XmlElement("構造情報")> Public zbepc As New List(Of ZokuseiC)
    Sub New()
        zbepc.Clear()
    End Sub
End Class
''' <summary>
''' Its XmlRoot name applies only when this type is serialized on its own. When nested, each use
''' takes its field's element name, such as プロジェクト情報.
''' </summary>
<XmlRoot("属性種別")> Public Class ZokuseiC
    <XmlElement("属性種別名")> Public name As String = ""
    <XmlElement("属性要素")> Public zci As New List(Of ZokuseiCE)
    Sub New()
        zci.Clear()
    End Sub
End Class
<XmlRoot("属性要素")> Public Class ZokuseiCE
    <XmlElement("属性名称")> Public name As String = ""
    ''' <summary>
    ''' Values stay as strings, and no numeric parsing happens here.
    ''' </summary>
    <XmlElement("属性値")> Public info As String = ""
End Class
End Namespace
