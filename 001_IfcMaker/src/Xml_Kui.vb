' Describes the 杭設定 XML tree read and written through XmlSerializer. Kui creates all five sections
' up front, so a section missing from the file leaves an empty object rather than Nothing. The
' count and per-cell sections nest two list levels, one for 法線平行方向 and one for 法線直角方向, while the
' free-placement sections keep flat lists. List fields marked XmlElement appear as repeated
' sibling elements with no wrapper. Nested types take their field's element name, so the repeated
' XmlRoot names do not clash.
Option Strict Off
Imports System.Xml.Serialization
Namespace IfcMaker
<XmlRoot("杭設定")> Public Class Kui
    <XmlElement("杭本数")> Public kc As New KuiC
    <XmlElement("杭配置")> Public kp As New KuiP
    <XmlElement("杭配置補強")> Public kpr As New KuiPR
    <XmlElement("杭自由配置")> Public kfp As New KuiFP
    <XmlElement("杭自由配置補強")> Public kfpr As New KuiFPR
End Class
''' <summary>
''' Counts are indexed as kc.kcp(i).kcpra(j). For example, XML with two 法線平行方向 elements of three
''' 法線直角方向 each gives kcp.Count = 2 and kcp(0).kcpra.Count = 3, in document order.
''' </summary>
<XmlRoot("杭本数")> Public Class KuiC
    <XmlElement("法線平行方向")> Public kcp As New List(Of KuiCP)
    Sub New()
        kcp.Clear()
    End Sub
End Class
<XmlRoot("法線平行方向")> Public Class KuiCP
    <XmlElement("法線直角方向")> Public kcpra As New List(Of KuiCPRA)
    Sub New()
        kcpra.Clear()
    End Sub
End Class
<XmlRoot("法線直角方向")> Public Class KuiCPRA
    ''' <summary>
    ''' Stored as Double, so a fractional count in the XML is accepted unchanged.
    ''' </summary>
    <XmlElement("杭本数")> Public kcc As Double = 0
End Class
<XmlRoot("杭配置")> Public Class KuiP
    <XmlElement("法線平行方向毎設定SW")> Public kpSW As Integer = 0
    ''' <summary>
    ''' This is a flat list. Each element carries its own grid indexes, kbno and klno, held as
    ''' Doubles instead of being implied by its position in the list.
    ''' </summary>
    <XmlElement("杭要素")> Public kpe As New List(Of KuiPE)
    Sub New()
        kpe.Clear()
    End Sub
End Class
<XmlRoot("杭要素")> Public Class KuiPE
    <XmlElement("法直方向No")> Public kbno As Double = 0
    <XmlElement("法平方向No")> Public klno As Double = 0
    <XmlElement("位置X")> Public kx As Double = 0
    <XmlElement("位置Y")> Public ky As Double = 0
    <XmlElement("位置Z")> Public kz As Double = 0
    <XmlElement("配置基準")> Public kps As Integer = 0
    <XmlElement("埋込長")> Public kbl As Double = 0
    <XmlElement("杭種1")> Public kk1 As Integer = 0
    <XmlElement("杭長")> Public kl As Double = 0
    <XmlElement("傾斜角")> Public kia As Double = 0
    <XmlElement("傾斜角方向")> Public kiad As Double = 0
    <XmlElement("杭径")> Public kd As Double = 0
    <XmlElement("杭厚さ1")> Public kt1 As Double = 0
    <XmlElement("継杭-上杭長")> Public kjl As Double = 0
    <XmlElement("杭種2")> Public kk2 As Integer = 0
    <XmlElement("杭厚さ2")> Public kt2 As Double = 0
    ''' <summary>
    ''' Fill entries repeat as siblings inside each 杭要素, and the list stays empty when none are
    ''' present.
    ''' </summary>
    <XmlElement("充填材")> Public kj As New List(Of KuiPPRAJ)
    Sub New()
        kj.Clear()
    End Sub
End Class
<XmlRoot("充填材")> Public Class KuiPPRAJ
    <XmlElement("上限位置")> Public kjjl As Double = 0
    <XmlElement("有無")> Public kjpa As Integer = 0
End Class
''' <summary>
''' Has the same two-level shape as KuiC, so kpr.kprp(i).kprpra(j) addresses the settings for one
''' cell.
''' </summary>
<XmlRoot("杭配置補強")> Public Class KuiPR
    <XmlElement("法線平行方向毎設定SW")> Public kprSW As Integer = 0
    <XmlElement("法線平行方向")> Public kprp As New List(Of KuiPRP)
    Sub New()
        kprp.Clear()
    End Sub
End Class
<XmlRoot("法線平行方向")> Public Class KuiPRP
    <XmlElement("法線直角方向")> Public kprpra As New List(Of KuiPRPRA)
    Sub New()
        kprpra.Clear()
    End Sub
End Class
<XmlRoot("法線直角方向")> Public Class KuiPRPRA
    <XmlElement("補強補修方法")> Public krm As Integer = 0
    <XmlElement("位置上限")> Public klu As Double = 0
    <XmlElement("位置下限")> Public kll As Double = 0
    <XmlElement("コンクリート厚")> Public kct As Double = 0
    <XmlElement("鋼板径")> Public ksd As Double = 0
    <XmlElement("鋼板厚")> Public kst As Double = 0
    <XmlElement("鋼材種類")> Public ksk As Integer = 0
    ''' <summary>
    ''' Slit counts are Integer while lengths and widths are Double. Integer fields need integral
    ''' text in the XML.
    ''' </summary>
    <XmlElement("スリット数-上部")> Public ksnu As Integer = 0
    <XmlElement("スリット数-下部")> Public ksnl As Integer = 0
    <XmlElement("スリット長-上部")> Public kslu As Double = 0
    <XmlElement("スリット長-下部")> Public ksll As Double = 0
    <XmlElement("スリット幅-上部")> Public kswu As Double = 0
    <XmlElement("スリット幅-下部")> Public kswl As Double = 0
End Class
<XmlRoot("杭自由配置")> Public Class KuiFP
    <XmlElement("杭要素")> Public kfpe As New List(Of KuiFPE)
    Sub New()
        kfpe.Clear()
    End Sub
End Class
<XmlRoot("杭要素")> Public Class KuiFPE
    ''' <summary>
    ''' Has the same fields as KuiPE except the grid indexes, 配置基準 and 埋込長, so a free-placed element
    ''' is located only by kx, ky and kz.
    ''' </summary>
    <XmlElement("位置X")> Public kx As Double = 0
    <XmlElement("位置Y")> Public ky As Double = 0
    <XmlElement("位置Z")> Public kz As Double = 0
    <XmlElement("杭種1")> Public kk1 As Integer = 0
    <XmlElement("杭長")> Public kl As Double = 0
    <XmlElement("傾斜角")> Public kia As Double = 0
    <XmlElement("傾斜角方向")> Public kiad As Double = 0
    <XmlElement("杭径")> Public kd As Double = 0
    <XmlElement("杭厚さ1")> Public kt1 As Double = 0
    <XmlElement("継杭-上杭長")> Public kjl As Double = 0
    <XmlElement("杭種2")> Public kk2 As Integer = 0
    <XmlElement("杭厚さ2")> Public kt2 As Double = 0
    <XmlElement("充填材")> Public kj As New List(Of KuiFPEJ)
    Sub New()
        kj.Clear()
    End Sub
End Class
<XmlRoot("充填材")> Public Class KuiFPEJ
    <XmlElement("上限位置")> Public kjjl As Double = 0
    <XmlElement("有無")> Public kjpa As Integer = 0
End Class
<XmlRoot("杭自由配置補強")> Public Class KuiFPR
    <XmlElement("杭要素")> Public kfpre As New List(Of KuiFPRE)
    Sub New()
        kfpre.Clear()
    End Sub
End Class
''' <summary>
''' Has exactly the same fields as KuiPRPRA but is a separate type, so values must be copied member
''' by member between the two.
''' </summary>
<XmlRoot("杭要素")> Public Class KuiFPRE
    <XmlElement("補強補修方法")> Public krm As Integer = 0
    <XmlElement("位置上限")> Public klu As Double = 0
    <XmlElement("位置下限")> Public kll As Double = 0
    <XmlElement("コンクリート厚")> Public kct As Double = 0
    <XmlElement("鋼板径")> Public ksd As Double = 0
    <XmlElement("鋼板厚")> Public kst As Double = 0
    <XmlElement("鋼材種類")> Public ksk As Integer = 0
    <XmlElement("スリット数-上部")> Public ksnu As Integer = 0
    <XmlElement("スリット数-下部")> Public ksnl As Integer = 0
    <XmlElement("スリット長-上部")> Public kslu As Double = 0
    <XmlElement("スリット長-下部")> Public ksll As Double = 0
    <XmlElement("スリット幅-上部")> Public kswu As Double = 0
    <XmlElement("スリット幅-下部")> Public kswl As Double = 0
End Class
End Namespace
