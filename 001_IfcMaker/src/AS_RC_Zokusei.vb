' Declares the data classes that XmlSerializer maps to and from XML whose element names are given
' in Japanese. AS_KuiFPEJ and AS_KuiFPR, which lists AS_KuiFPRE records, hold pile-related values.
' A separate tree starts at AS_Zokusei and branches into 프로젝트-style nodes for プロジェクト, 地理, 施設 and
' 施設区分, with 施設区分 adding 構造 children. Each of those nodes ends in lists of AS_ZokuseiC, and each
' AS_ZokuseiC lists AS_ZokuseiCE name/value string pairs. The constructors that exist only set
' defaults, so all reading and writing is left to XmlSerializer.
Namespace IfcMaker
''' <summary>
''' XmlRoot names the element only when the class is serialized as the document root. When the class
''' is nested in another, the XmlElement name on the parent's field decides the element name.
''' </summary>
<System.Xml.Serialization.XmlRoot("充填材")>
Public Class AS_KuiFPEJ

    <System.Xml.Serialization.XmlElement("上限位置")>
    Public kjjl As Double

    <System.Xml.Serialization.XmlElement("有無")>
    Public kjpa As Integer

    ''' <summary>
    ''' Missing elements leave these zeros in place, because XmlSerializer builds the object with
    ''' this constructor and then sets only the fields whose elements it finds.
    ''' </summary>
    Public Sub New()
        kjjl = 0.0
        kjpa = 0
    End Sub

End Class

''' <summary>
''' AS_KuiFPR only wraps the list. Because kfpre uses XmlElement rather than XmlArray, each
''' AS_KuiFPRE becomes its own 杭要素 element directly under 杭自由配置補強, with no wrapper element in
''' between.
''' </summary>
<System.Xml.Serialization.XmlRoot("杭自由配置補強")>
Public Class AS_KuiFPR

    <System.Xml.Serialization.XmlElement("杭要素")>
    Public kfpre As List(Of AS_KuiFPRE)

    ''' <summary>
    ''' The list is created up front, so an object read from XML that has no 杭要素 elements holds an
    ''' empty list rather than Nothing. Each 杭要素 that is read is appended to it.
    ''' </summary>
    Public Sub New()
        kfpre = New List(Of AS_KuiFPRE)
        kfpre.Clear()
    End Sub

End Class

''' <summary>
''' Upper and lower limits (位置上限/位置下限), and the 上部/下部 slit count, length and width, are stored as
''' separate, independent values. Nothing here checks their order or ties one member of a pair to
''' the other.
''' </summary>
<System.Xml.Serialization.XmlRoot("杭要素")>
Public Class AS_KuiFPRE

    <System.Xml.Serialization.XmlElement("補強補修方法")>
    Public krm As Integer

    <System.Xml.Serialization.XmlElement("位置上限")>
    Public klu As Double

    <System.Xml.Serialization.XmlElement("位置下限")>
    Public kll As Double

    <System.Xml.Serialization.XmlElement("コンクリート厚")>
    Public kct As Double

    <System.Xml.Serialization.XmlElement("鋼板径")>
    Public ksd As Double

    <System.Xml.Serialization.XmlElement("鋼板厚")>
    Public kst As Double

    <System.Xml.Serialization.XmlElement("鋼材種類")>
    Public ksk As Integer

    <System.Xml.Serialization.XmlElement("スリット数-上部")>
    Public ksnu As Integer

    <System.Xml.Serialization.XmlElement("スリット数-下部")>
    Public ksnl As Integer

    <System.Xml.Serialization.XmlElement("スリット長-上部")>
    Public kslu As Double

    <System.Xml.Serialization.XmlElement("スリット長-下部")>
    Public ksll As Double

    <System.Xml.Serialization.XmlElement("スリット幅-上部")>
    Public kswu As Double

    <System.Xml.Serialization.XmlElement("スリット幅-下部")>
    Public kswl As Double

    ''' <summary>
    ''' Every field, integer codes included, starts at 0, so a record built in code serializes with
    ''' a 0 for each of its thirteen elements.
    ''' </summary>
    Public Sub New()
        krm = 0
        klu = 0.0
        kll = 0.0
        kct = 0.0
        ksd = 0.0
        kst = 0.0
        ksk = 0
        ksnu = 0
        ksnl = 0
        kslu = 0.0
        ksll = 0.0
        kswu = 0.0
        kswl = 0.0
    End Sub

End Class

''' <summary>
''' AS_Zokusei has no constructor, so zp, zs, zb and zbs stay Nothing until they are assigned or
''' read. An input missing one of these elements leaves that field Nothing. On writing, a Nothing
''' field is omitted from the XML.
''' </summary>
<System.Xml.Serialization.XmlRoot("属性情報")>
Public Class AS_Zokusei

    ''プロジェクト
    <System.Xml.Serialization.XmlElement("プロジェクト")>
    Public zp As AS_ZokuseiP

    ''地理
    <System.Xml.Serialization.XmlElement("地理")>
    Public zs As AS_ZokuseiS

    ''施設
    <System.Xml.Serialization.XmlElement("施設")>
    Public zb As AS_ZokuseiB

    ''施設区分
    <System.Xml.Serialization.XmlElement("施設区分")>
    Public zbs As List(Of AS_ZokuseiBS)

End Class

''プロジェクト
<System.Xml.Serialization.XmlRoot("プロジェクト")>
Public Class AS_ZokuseiP

    ''プロジェクト名
    <System.Xml.Serialization.XmlElement("プロジェクト名")>
    Public name As String = ""

    ''プロジェクト情報
    <System.Xml.Serialization.XmlElement("プロジェクト情報")>
    Public zpc As List(Of AS_ZokuseiC)

    ''' <summary>
    ''' Only the list is created here. The field initializer sets name to "" before this body runs,
    ''' so a missing name element reads back as an empty string, and it is written as an empty
    ''' element rather than being dropped.
    ''' </summary>
    Public Sub New()
        zpc = New List(Of AS_ZokuseiC)
        zpc.Clear()
    End Sub

End Class

''地理
<System.Xml.Serialization.XmlRoot("地理")>
Public Class AS_ZokuseiS

    ''地理名
    <System.Xml.Serialization.XmlElement("地理名")>
    Public name As String = ""

    ''地理情報
    <System.Xml.Serialization.XmlElement("地理情報")>
    Public zsc As List(Of AS_ZokuseiC)

    Public Sub New()
        zsc = New List(Of AS_ZokuseiC)
        zsc.Clear()
    End Sub

End Class

''施設
<System.Xml.Serialization.XmlRoot("施設")>
Public Class AS_ZokuseiB

    ''施設名
    <System.Xml.Serialization.XmlElement("施設名")>
    Public name As String = ""

    ''施設情報
    <System.Xml.Serialization.XmlElement("施設情報")>
    Public zbc As List(Of AS_ZokuseiC)

    Public Sub New()
        zbc = New List(Of AS_ZokuseiC)
        zbc.Clear()
    End Sub

End Class

''施設区分
<System.Xml.Serialization.XmlRoot("施設区分")>
Public Class AS_ZokuseiBS

    ''施設区分名
    <System.Xml.Serialization.XmlElement("施設区分名")>
    Public name As String = ""

    ''施設区分情報
    <System.Xml.Serialization.XmlElement("施設区分情報")>
    Public zbsc As List(Of AS_ZokuseiC)

    ''構造
    <System.Xml.Serialization.XmlElement("構造")>
    Public zbep As List(Of AS_ZokuseiBEP)

    ''' <summary>
    ''' Both child lists start empty, so a 施設区分 that has only 施設区分情報 or only 構造 still yields an
    ''' empty list for the other.
    ''' </summary>
    Public Sub New()
        zbsc = New List(Of AS_ZokuseiC)
        zbep = New List(Of AS_ZokuseiBEP)
        zbsc.Clear()
        zbep.Clear()
    End Sub

End Class

''構造
<System.Xml.Serialization.XmlRoot("構造")>
Public Class AS_ZokuseiBEP

    ''構造名
    <System.Xml.Serialization.XmlElement("構造名")>
    Public name As String = ""

    ''構造情報
    <System.Xml.Serialization.XmlElement("構造情報")>
    Public zbepc As List(Of AS_ZokuseiC)

    Public Sub New()
        zbepc = New List(Of AS_ZokuseiC)
        zbepc.Clear()
    End Sub

End Class

''属性種別
<System.Xml.Serialization.XmlRoot("属性種別")>
Public Class AS_ZokuseiC

    ''属性種別名
    <System.Xml.Serialization.XmlElement("属性種別名")>
    Public name As String = ""

    ''属性要素
    <System.Xml.Serialization.XmlElement("属性要素")>
    Public zci As List(Of AS_ZokuseiCE)

    ''' <summary>
    ''' Each AS_ZokuseiC groups any number of 属性要素 name/value string pairs. The list keeps the order
    ''' of the elements in the XML, and duplicate names are kept as separate entries.
    ''' </summary>
    Public Sub New()
        zci = New List(Of AS_ZokuseiCE)
        zci.Clear()
    End Sub

End Class

''属性要素
<System.Xml.Serialization.XmlRoot("属性要素")>
Public Class AS_ZokuseiCE

    ''属性名称
    <System.Xml.Serialization.XmlElement("属性名称")>
    Public name As String = ""

    ''属性値
    <System.Xml.Serialization.XmlElement("属性値")>
    Public info As String = ""

End Class

End Namespace
