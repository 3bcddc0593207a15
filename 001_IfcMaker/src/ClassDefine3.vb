' Defines the top of the XML layout for one RC横桟橋 configuration, handled through XmlSerializer.
' Root gathers the sections as child elements: basic settings, supplementary information, beams
' (Hari), slab, piles, other, and attributes. RCKihon and RCHosoku carry the scalar dimensions,
' counts, levels and spacing lists of the first two sections. ClassDefine3 has no members.
Namespace IfcMaker
Public Class ClassDefine3

End Class

''' <summary>
''' Root has no XmlRoot attribute, so serializing it as the document root writes an element named
''' Root. It also has no constructor, so every section field is Nothing until assigned. A section
''' absent from the input stays Nothing, and a Nothing section is left out on writing.
''' </summary>
Public Class Root
    <System.Xml.Serialization.XmlElement("基本設定-RC横桟橋")>
    Public rck As RCKihon

    <System.Xml.Serialization.XmlElement("補足情報-RC横桟橋")>
    Public rch As RCHosoku

    <System.Xml.Serialization.XmlElement("梁設定")>
    Public hr As Hari

    <System.Xml.Serialization.XmlElement("床版設定")>
    Public sb As Syouban

    <System.Xml.Serialization.XmlElement("杭設定")>
    Public ki As Kui

    <System.Xml.Serialization.XmlElement("その他設定")>
    Public os As Other

    <System.Xml.Serialization.XmlElement("属性情報")>
    Public zk As Zokusei

End Class

<System.Xml.Serialization.XmlRoot("基本設定-RC横桟橋")>
Public Class RCKihon
    ''上部工-延長
    <System.Xml.Serialization.XmlElement("上部工-延長")>
    Public jl As Double

    ''上部工-幅
    <System.Xml.Serialization.XmlElement("上部工-幅")>
    Public jw As Double

    ''法線平行方向の梁の列数
    <System.Xml.Serialization.XmlElement("法線平行方向の梁の列数")>
    Public hpc As Integer

    ''法線直角方向の梁の列数
    <System.Xml.Serialization.XmlElement("法線直角方向の梁の列数")>
    Public hrac As Integer

    ''舗装厚
    <System.Xml.Serialization.XmlElement("舗装厚")>
    Public pvm As Double

    ''渡版厚
    <System.Xml.Serialization.XmlElement("渡版厚")>
    Public ho As Double

    ''渡版幅
    <System.Xml.Serialization.XmlElement("渡版幅")>
    Public how As Double

    ''渡版舗装厚
    <System.Xml.Serialization.XmlElement("渡版舗装厚")>
    Public pvmho As Double

    ''上部工勾配
    <System.Xml.Serialization.XmlElement("上部工勾配")>
    Public js As Double

    ''渡版勾配
    <System.Xml.Serialization.XmlElement("渡版勾配")>
    Public hos As Double

    ''法線平行方向の杭の列数
    <System.Xml.Serialization.XmlElement("法線平行方向の杭の列数")>
    Public kpc As Integer

    ''法線直角方向の杭の列数
    <System.Xml.Serialization.XmlElement("法線直角方向の杭の列数")>
    Public krac As Integer

    ''法線平行方向の杭間隔
    <System.Xml.Serialization.XmlArray("法線平行方向の杭間隔")>
    <System.Xml.Serialization.XmlArrayItem("杭間隔")>
    Public kip As List(Of Double)

    ''法線直角方向の杭間隔
    <System.Xml.Serialization.XmlArray("法線直角方向の杭間隔")>
    <System.Xml.Serialization.XmlArrayItem("杭間隔")>
    Public kira As List(Of Double)

    ''' <summary>
    ''' Numbers start at zero and both spacing lists start empty, so a new RCKihon can be serialized
    ''' before anything is set. hos is not assigned here and keeps the Double default of 0.
    ''' </summary>
    Public Sub New()
        jl = 0.0
        jw = 0.0
        hpc = 0
        hrac = 0
        pvm = 0.0
        ho = 0.0
        how = 0.0
        pvmho = 0.0
        js = 0.0
        kpc = 0
        krac = 0
        ' XmlArray plus XmlArrayItem wraps the values. For example, kip = {5.0, 6.0} writes one
        ' 法線平行方向の杭間隔 element holding two 杭間隔 children, and an empty list writes an empty wrapper.
        ' Nothing in this class ties the length of kip to kpc, or the length of kira to krac.
        kip = New List(Of Double)()
        kira = New List(Of Double)()
        kip.Clear()
        kira.Clear()
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("補足情報-RC横桟橋")>
Public Class RCHosoku
    ''業務名称
    <System.Xml.Serialization.XmlElement("業務名称")>
    Public name As String

    ''桟橋種類
    <System.Xml.Serialization.XmlElement("桟橋種類")>
    Public kind As Integer

    ''設計法
    <System.Xml.Serialization.XmlElement("設計法")>
    Public design As Integer

    ''上部工天端高
    <System.Xml.Serialization.XmlElement("上部工天端高")>
    Public jt As Double

    ''上部工下端高
    <System.Xml.Serialization.XmlElement("上部工下端高")>
    Public jle As Double

    ''設計水位
    <System.Xml.Serialization.XmlElement("設計水位")>
    Public wl As Double

    ''設計海底面-前面
    <System.Xml.Serialization.XmlElement("設計海底面-前面")>
    Public sbf As Double

    ''設計海底面-背面
    <System.Xml.Serialization.XmlElement("設計海底面-背面")>
    Public sbb As Double

    ''法勾配開始位置
    <System.Xml.Serialization.XmlElement("法勾配開始位置")>
    Public lgs As Double

    ''法勾配終点位置
    <System.Xml.Serialization.XmlElement("法勾配終点位置")>
    Public lge As Double


    ''' <summary>
    ''' Setting name to "" instead of leaving it Nothing means 業務名称 is written as an empty element
    ''' when no name is given. The integer codes kind and design start at 0.
    ''' </summary>
    Public Sub New()
        name = ""
        kind = 0
        design = 0
        jt = 0.0
        jle = 0.0
        wl = 0.0
        sbf = 0.0
        sbb = 0.0
        lgs = 0.0
        lge = 0.0
    End Sub

End Class
End Namespace
