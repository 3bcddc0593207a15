' Models the 梁設定 beam section as a tree of XmlSerializer data classes. Hari splits into the 法線平行方向
' beams, the 法線直角方向 beams, the haunch settings (ハンチ) and the widened part (拡幅部). Most groups pair
' an integer switch with a simple form, such as size lists or one basic element, and a detailed
' form built from nested lists. Every constructor builds all of its object children and lists, so
' a fresh tree has no Nothing nodes. Element types such as HariHJE1 and HariHHE1 are shared by
' several branches, so editing one changes the XML at each place it appears.
Namespace IfcMaker

<System.Xml.Serialization.XmlRoot("梁設定")>
Public Class Hari
    ''法線平行方向
    <System.Xml.Serialization.XmlElement("法線平行方向")>
    Public hp As HariP

    ''法線直角方向
    <System.Xml.Serialization.XmlElement("法線直角方向")>
    Public hra As HariRA

    ''ハンチ
    <System.Xml.Serialization.XmlElement("ハンチ")>
    Public hh As HariH

    ''拡幅部
    <System.Xml.Serialization.XmlElement("拡幅部")>
    Public hk As HariHK

    ''' <summary>
    ''' All four parts are built here, so XML that lacks, for example, ハンチ still yields a default
    ''' HariH with zeros and empty lists. XmlSerializer only replaces the fields whose elements it
    ''' finds.
    ''' </summary>
    Public Sub New()
        hp = New HariP()
        hra = New HariRA()
        hh = New HariH()
        hk = New HariHK()
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("法線平行方向")>
Public Class HariP
    ''設定方法選択SW
    <System.Xml.Serialization.XmlElement("設定方法選択SW")>
    Public hariPSW As Integer

    ''寸法指定
    <System.Xml.Serialization.XmlElement("寸法指定")>
    Public hps As HariPSize

    ''詳細設定
    <System.Xml.Serialization.XmlElement("詳細設定")>
    Public hpa As HariPAdv

    ''' <summary>
    ''' Both the size form hps and the detailed form hpa are always built and always written,
    ''' whatever hariPSW holds. This class does not choose between them; acting on hariPSW is left
    ''' to the code that reads the tree.
    ''' </summary>
    Public Sub New()
        hps = New HariPSize()
        hpa = New HariPAdv()
        hariPSW = 0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("寸法指定")>
Public Class HariPSize
    ''梁幅
    <System.Xml.Serialization.XmlArray("梁幅")>
    <System.Xml.Serialization.XmlArrayItem("幅")>
    Public hpw As List(Of Double)


    ''梁高
    <System.Xml.Serialization.XmlArray("梁高")>
    <System.Xml.Serialization.XmlArrayItem("高さ")>
    Public hph As List(Of Double)

    ''梁長
    <System.Xml.Serialization.XmlArray("梁長")>
    <System.Xml.Serialization.XmlArrayItem("長さ")>
    Public hpl As List(Of Double)


    ''左小梁幅
    <System.Xml.Serialization.XmlElement("左小梁幅")>
    Public hplkw As Double

    ''左小梁高
    <System.Xml.Serialization.XmlElement("左小梁高")>
    Public hplkh As Double

    ''右小梁幅
    <System.Xml.Serialization.XmlElement("右小梁幅")>
    Public hprkw As Double

    ''右小梁高
    <System.Xml.Serialization.XmlElement("右小梁高")>
    Public hprkh As Double

    ''左小梁形状
    <System.Xml.Serialization.XmlElement("左小梁形状")>
    Public hplkk As Integer

    ''右小梁形状
    <System.Xml.Serialization.XmlElement("右小梁形状")>
    Public hprkk As Integer

    ''' <summary>
    ''' hpw, hph and hpl are parallel lists, each in its own wrapper (梁幅 with 幅 items, 梁高 with 高さ
    ''' items, 梁長 with 長さ items). Nothing keeps their lengths equal, so index i in one list need not
    ''' exist in the others.
    ''' </summary>
    Public Sub New()
        hpw = New List(Of Double)()
        hph = New List(Of Double)()
        hpl = New List(Of Double)()
        hpw.Clear()
        hph.Clear()
        hpl.Clear()
        hplkw = 0.0
        hplkh = 0.0
        hprkw = 0.0
        hprkh = 0.0
        hplkk = 0
        hprkk = 0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("詳細設定")>
Public Class HariPAdv
    ''小梁
    <System.Xml.Serialization.XmlElement("小梁")>
    Public hpk As List(Of HariPAdvK)

    ''梁
    <System.Xml.Serialization.XmlElement("梁")>
    Public hph As List(Of HariPAdvH)

    ''' <summary>
    ''' These lists use XmlElement rather than XmlArray. Each 小梁 and 梁 is therefore a repeated
    ''' direct child of 詳細設定, with no wrapper. Two HariPAdvK and one HariPAdvH are written as 小梁,
    ''' 小梁, 梁, following field order.
    ''' </summary>
    Public Sub New()
        hpk = New List(Of HariPAdvK)()
        hph = New List(Of HariPAdvH)()
        hpk.Clear()
        hph.Clear()
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("小梁")>
Public Class HariPAdvK
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public hpke As List(Of HariPAdvKE)

    ''小梁形状
    <System.Xml.Serialization.XmlElement("小梁形状")>
    Public hpkk As Integer

    ''' <summary>
    ''' One shape code, hpkk, applies to the whole 小梁 group, not to each 要素 entry in it.
    ''' </summary>
    Public Sub New()
        hpke = New List(Of HariPAdvKE)()
        hpke.Clear()
        hpkk = 0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("要素")>
Public Class HariPAdvKE
    ''位置
    <System.Xml.Serialization.XmlElement("位置")>
    Public hpkel As Double


    ''高さ
    <System.Xml.Serialization.XmlElement("高さ")>
    Public hpkeh As Double

    ''幅
    <System.Xml.Serialization.XmlElement("幅")>
    Public hpkew As Double

    ''幅-左
    <System.Xml.Serialization.XmlElement("幅-左")>
    Public hpkewl As Double

    ''幅-右
    <System.Xml.Serialization.XmlElement("幅-右")>
    Public hpkewr As Double

    ''' <summary>
    ''' 幅, 幅-左 and 幅-右 are three separately stored values. No value is derived from the others, so
    ''' setting one leaves the rest at whatever they held.
    ''' </summary>
    Public Sub New()
        hpkel = 0.0
        hpkeh = 0.0
        hpkew = 0.0
        hpkewl = 0.0
        hpkewr = 0.0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("梁")>
Public Class HariPAdvH
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public hphe As List(Of HariPAdvHE)

    ''' <summary>
    ''' HariPAdvHE has the same five fields as HariPAdvKE but is a separate type with no shape code.
    ''' A change made to one is not reflected in the other.
    ''' </summary>
    Public Sub New()
        hphe = New List(Of HariPAdvHE)()
        hphe.Clear()
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("要素")>
Public Class HariPAdvHE
    ''位置
    <System.Xml.Serialization.XmlElement("位置")>
    Public hphel As Double

    ''高さ
    <System.Xml.Serialization.XmlElement("高さ")>
    Public hpheh As Double

    ''幅
    <System.Xml.Serialization.XmlElement("幅")>
    Public hphew As Double

    ''幅-左
    <System.Xml.Serialization.XmlElement("幅-左")>
    Public hphewl As Double

    ''幅-右
    <System.Xml.Serialization.XmlElement("幅-右")>
    Public hphewr As Double

    Public Sub New()
        hphel = 0.0
        hpheh = 0.0
        hphew = 0.0
        hphewl = 0.0
        hphewr = 0.0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("法線直角方向")>
Public Class HariRA
    ''設定方法選択SW
    <System.Xml.Serialization.XmlElement("設定方法選択SW")>
    Public hariRASW As Integer

    ''寸法指定
    <System.Xml.Serialization.XmlElement("寸法指定")>
    Public hras As HariRASize

    ''詳細設定
    <System.Xml.Serialization.XmlElement("詳細設定")>
    Public hraa As HariRAAdv

    ''' <summary>
    ''' HariRA mirrors HariP field for field. The only difference is that the side-specific values
    ''' in its children are 海側/陸側 where HariP's are 左/右.
    ''' </summary>
    Public Sub New()
        hras = New HariRASize()
        hraa = New HariRAAdv()
        hariRASW = 0
    End Sub
End Class

''' <summary>
''' This XmlRoot name, 寸法設定, differs from the 寸法指定 name on the field in HariRA. Inside a Hari tree
''' the field attribute wins, so the element is written as 寸法指定; 寸法設定 is used only when a HariRASize
''' is serialized on its own.
''' </summary>
<System.Xml.Serialization.XmlRoot("寸法設定")>
Public Class HariRASize
    ''梁幅
    <System.Xml.Serialization.XmlArray("梁幅")>
    <System.Xml.Serialization.XmlArrayItem("幅")>
    Public hraw As List(Of Double)

    ''梁高
    <System.Xml.Serialization.XmlArray("梁高")>
    <System.Xml.Serialization.XmlArrayItem("高さ")>
    Public hrah As List(Of Double)

    ''梁長
    <System.Xml.Serialization.XmlArray("梁長")>
    <System.Xml.Serialization.XmlArrayItem("長さ")>
    Public hral As List(Of Double)

    ''海側小梁幅
    <System.Xml.Serialization.XmlElement("海側小梁幅")>
    Public hralkw As Double


    ''海側小梁高
    <System.Xml.Serialization.XmlElement("海側小梁高")>
    Public hralkh As Double


    ''陸側小梁幅
    <System.Xml.Serialization.XmlElement("陸側小梁幅")>
    Public hrarkw As Double

    ''陸側小梁高
    <System.Xml.Serialization.XmlElement("陸側小梁高")>
    Public hrarkh As Double

    ''海側小梁形状
    <System.Xml.Serialization.XmlElement("海側小梁形状")>
    Public hralkk As Integer

    ''陸側小梁形状
    <System.Xml.Serialization.XmlElement("陸側小梁形状")>
    Public hrarkk As Integer

    ''' <summary>
    ''' The three parallel lists start empty and unlinked, as in HariPSize. The four small-beam
    ''' sizes and two shape codes start at 0.
    ''' </summary>
    Public Sub New()
        hraw = New List(Of Double)()
        hrah = New List(Of Double)()
        hral = New List(Of Double)()
        hraw.Clear()
        hrah.Clear()
        hral.Clear()
        hralkw = 0.0
        hralkh = 0.0
        hrarkw = 0.0
        hrarkh = 0.0
        hralkk = 0
        hrarkk = 0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("詳細設定")>
Public Class HariRAAdv
    ''小梁
    <System.Xml.Serialization.XmlElement("小梁")>
    Public hrak As List(Of HariRAAdvK)

    ''梁
    <System.Xml.Serialization.XmlElement("梁")>
    Public hrah As List(Of HariRAAdvH)

    ''' <summary>
    ''' As in HariPAdv, 小梁 and 梁 entries appear as repeated children of 詳細設定, with no wrapper
    ''' element.
    ''' </summary>
    Public Sub New()
        hrak = New List(Of HariRAAdvK)()
        hrah = New List(Of HariRAAdvH)()
        hrak.Clear()
        hrah.Clear()
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("小梁")>
Public Class HariRAAdvK
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public hrake As List(Of HariRAAdvKE)

    ''小梁形状
    <System.Xml.Serialization.XmlElement("小梁形状")>
    Public hrakk As Integer

    ''' <summary>
    ''' hrakk is one shape code shared by every 要素 in this 小梁 group.
    ''' </summary>
    Public Sub New()
        hrake = New List(Of HariRAAdvKE)()
        hrake.Clear()
        hrakk = 0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("要素")>
Public Class HariRAAdvKE
    ''位置
    <System.Xml.Serialization.XmlElement("位置")>
    Public hrakel As Double

    ''高さ
    <System.Xml.Serialization.XmlElement("高さ")>
    Public hrakeh As Double

    ''幅
    <System.Xml.Serialization.XmlElement("幅")>
    Public hrakew As Double

    ''幅-海
    <System.Xml.Serialization.XmlElement("幅-海")>
    Public hrakews As Double

    ''幅-陸
    <System.Xml.Serialization.XmlElement("幅-陸")>
    Public hrakewg As Double

    ''' <summary>
    ''' Widths are stored as 幅, 幅-海 and 幅-陸, each independent of the others.
    ''' </summary>
    Public Sub New()
        hrakel = 0.0
        hrakeh = 0.0
        hrakew = 0.0
        hrakews = 0.0
        hrakewg = 0.0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("梁")>
Public Class HariRAAdvH
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public hrahe As List(Of HariRAAdvHE)

    ''' <summary>
    ''' The list holds 要素 entries in document order, and each one is a full HariRAAdvHE.
    ''' </summary>
    Public Sub New()
        hrahe = New List(Of HariRAAdvHE)()
        hrahe.Clear()
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("要素")>
Public Class HariRAAdvHE
    ''位置
    <System.Xml.Serialization.XmlElement("位置")>
    Public hrahel As Double

    ''高さ
    <System.Xml.Serialization.XmlElement("高さ")>
    Public hraheh As Double

    ''幅
    <System.Xml.Serialization.XmlElement("幅")>
    Public hrahew As Double

    ''幅-海
    <System.Xml.Serialization.XmlElement("幅-海")>
    Public hrahews As Double

    ''幅-陸
    <System.Xml.Serialization.XmlElement("幅-陸")>
    Public hrahewg As Double

    ''' <summary>
    ''' HariRAAdvHE matches HariRAAdvKE field for field, except that it has no group shape code; the
    ''' two types are maintained separately.
    ''' </summary>
    Public Sub New()
        hrahel = 0.0
        hraheh = 0.0
        hrahew = 0.0
        hrahews = 0.0
        hrahewg = 0.0
    End Sub
End Class

''ハンチ
<System.Xml.Serialization.XmlRoot("ハンチ")>
Public Class HariH
    ''接合部-梁と梁
    <System.Xml.Serialization.XmlElement("接合部-梁と梁")>
    Public jhh As HariHJH

    ''接合部-その他
    <System.Xml.Serialization.XmlElement("接合部-その他")>
    Public jo As HariHJO

    ''ハンチ部
    <System.Xml.Serialization.XmlElement("ハンチ部")>
    Public hh As HariHH

    ''' <summary>
    ''' The beam-to-beam joint settings, the other joint settings and the haunch settings are each
    ''' built as full defaults, so every branch under ハンチ exists even when the XML omits it.
    ''' </summary>
    Public Sub New()
        jhh = New HariHJH()
        jo = New HariHJO()
        hh = New HariHH()
    End Sub
End Class

''接合部-梁と梁
<System.Xml.Serialization.XmlRoot("接合部-梁と梁")>
Public Class HariHJH
    ''詳細設定適用SW
    <System.Xml.Serialization.XmlElement("詳細設定適用SW")>
    Public hhaSW As Integer

    ''基本設定
    <System.Xml.Serialization.XmlElement("基本設定")>
    Public hhb As HariHJE1

    ''詳細設定
    <System.Xml.Serialization.XmlElement("詳細設定")>
    Public hha As HariHJHAdv

    ''' <summary>
    ''' hhb is a single HariHJE1, while hha is a list of lists of HariHJE2. Both are always built
    ''' and written, and hhaSW is stored beside them without being read in this class.
    ''' </summary>
    Public Sub New()
        hhb = New HariHJE1()
        hha = New HariHJHAdv()
        hhaSW = 0
    End Sub
End Class

''詳細設定
<System.Xml.Serialization.XmlRoot("詳細設定")>
Public Class HariHJHAdv
    ''法線直角方向
    <System.Xml.Serialization.XmlElement("法線直角方向")>
    Public jhra As List(Of HariHJHAdvRA)

    ''' <summary>
    ''' The structure is two-dimensional: one HariHJHAdvRA per 法線直角方向 element, each holding its own
    ''' 要素 list. For example, two 法線直角方向 elements with three 要素 each give 2 x 3 = 6 HariHJE2
    ''' entries, and the inner lists may differ in length.
    ''' </summary>
    Public Sub New()
        jhra = New List(Of HariHJHAdvRA)()
        jhra.Clear()
    End Sub
End Class

''法線直角方向
<System.Xml.Serialization.XmlRoot("法線直角方向")>
Public Class HariHJHAdvRA
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public jhe As List(Of HariHJE2)

    Public Sub New()
        jhe = New List(Of HariHJE2)()
        jhe.Clear()
    End Sub
End Class

''各要素
<System.Xml.Serialization.XmlRoot("要素")>
Public Class HariHJE1
    ''法線平行方向
    <System.Xml.Serialization.XmlElement("法線平行方向")>
    Public jp As Double

    ''法線直角方向
    <System.Xml.Serialization.XmlElement("法線直角方向")>
    Public jra As Double

    ''形状
    <System.Xml.Serialization.XmlElement("形状")>
    Public jk As Integer

    ''' <summary>
    ''' This type is shared by HariHJH.hhb, the three fields of HariHJOBas, and the lists in
    ''' HariHJOAdvPKP, HariHJOAdvRAKRA and HariHJOAdvKK. Adding or renaming a field here changes the
    ''' XML in each of those places.
    ''' </summary>
    Public Sub New()
        jp = 0.0
        jra = 0.0
        jk = 0
    End Sub
End Class

''各要素
<System.Xml.Serialization.XmlRoot("要素")>
Public Class HariHJE2
    ''海側
    <System.Xml.Serialization.XmlElement("海側")>
    Public js As Double

    ''陸側
    <System.Xml.Serialization.XmlElement("陸側")>
    Public jg As Double

    ''左側
    <System.Xml.Serialization.XmlElement("左側")>
    Public jl As Double

    ''右側
    <System.Xml.Serialization.XmlElement("右側")>
    Public jr As Double

    ''形状
    <System.Xml.Serialization.XmlElement("形状")>
    Public jk As Integer

    ''' <summary>
    ''' HariHJE2 gives four side values (海側, 陸側, 左側, 右側) where HariHJE1 gives two directions. Its jl
    ''' and js are unrelated to the fields of the same names in RCKihon.
    ''' </summary>
    Public Sub New()
        js = 0.0
        jg = 0.0
        jl = 0.0
        jr = 0.0
        jk = 0
    End Sub
End Class

''接合部-その他
<System.Xml.Serialization.XmlRoot("接合部-その他")>
Public Class HariHJO
    ''詳細設定適用SW
    <System.Xml.Serialization.XmlElement("詳細設定適用SW")>
    Public hhaSW As Integer


    ''基本設定
    <System.Xml.Serialization.XmlElement("基本設定")>
    Public hhb As HariHJOBas

    ''詳細設定
    <System.Xml.Serialization.XmlElement("詳細設定")>
    Public hha As HariHJOAdv

    ''' <summary>
    ''' HariHJO has the same layout as HariHJH, but its basic form holds three HariHJE1 values
    ''' instead of one.
    ''' </summary>
    Public Sub New()
        hhb = New HariHJOBas()
        hha = New HariHJOAdv()
        hhaSW = 0
    End Sub
End Class

''基本設定
<System.Xml.Serialization.XmlRoot("基本設定")>
Public Class HariHJOBas
    ''法線平行方向梁と小梁
    <System.Xml.Serialization.XmlElement("法線平行方向梁と小梁")>
    Public jhpk As HariHJE1

    ''法線直角方向梁と小梁
    <System.Xml.Serialization.XmlElement("法線直角方向梁と小梁")>
    Public jhrak As HariHJE1

    ''小梁と小梁
    <System.Xml.Serialization.XmlElement("小梁と小梁")>
    Public jkk As HariHJE1

    ''' <summary>
    ''' Each of the three joint pairings gets its own HariHJE1 instance. Changing one pairing leaves
    ''' the other two unchanged.
    ''' </summary>
    Public Sub New()
        jhpk = New HariHJE1()
        jhrak = New HariHJE1()
        jkk = New HariHJE1()
    End Sub
End Class

''詳細設定
<System.Xml.Serialization.XmlRoot("詳細設定")>
Public Class HariHJOAdv
    ''法線平行方向梁と小梁
    <System.Xml.Serialization.XmlElement("法線平行方向梁と小梁")>
    Public jhpk As HariHJOAdvPK

    ''法線直角方向梁と小梁
    <System.Xml.Serialization.XmlElement("法線直角方向梁と小梁")>
    Public jhrak As HariHJOAdvRAK

    ''小梁と小梁
    <System.Xml.Serialization.XmlElement("小梁と小梁")>
    Public jkk As HariHJOAdvKK

    ''' <summary>
    ''' The detailed form differs by pairing. 法線平行方向梁と小梁 and 法線直角方向梁と小梁 each nest a list of lists of
    ''' HariHJE1, while 小梁と小梁 holds a single flat 要素 list.
    ''' </summary>
    Public Sub New()
        jhpk = New HariHJOAdvPK()
        jhrak = New HariHJOAdvRAK()
        jkk = New HariHJOAdvKK()
    End Sub
End Class

''法線平行方向梁と小梁
<System.Xml.Serialization.XmlRoot("法線平行方向梁と小梁")>
Public Class HariHJOAdvPK
    ''法線平行方向
    <System.Xml.Serialization.XmlElement("法線平行方向")>
    Public jhp As List(Of HariHJOAdvPKP)

    ''' <summary>
    ''' This is the outer list, with one HariHJOAdvPKP per 法線平行方向 element.
    ''' </summary>
    Public Sub New()
        jhp = New List(Of HariHJOAdvPKP)()
        jhp.Clear()
    End Sub
End Class

''法線平行方向
<System.Xml.Serialization.XmlRoot("法線平行方向")>
Public Class HariHJOAdvPKP
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public jhe As List(Of HariHJE1)

    ''' <summary>
    ''' This is the inner list, holding the 要素 entries for one 法線平行方向 element.
    ''' </summary>
    Public Sub New()
        jhe = New List(Of HariHJE1)()
        jhe.Clear()
    End Sub
End Class

''法線直角方向梁と小梁
<System.Xml.Serialization.XmlRoot("法線直角方向梁と小梁")>
Public Class HariHJOAdvRAK
    ''法線直角方向
    <System.Xml.Serialization.XmlElement("法線直角方向")>
    Public jhra As List(Of HariHJOAdvRAKRA)

    ''' <summary>
    ''' This is the outer list, with one HariHJOAdvRAKRA per 法線直角方向 element.
    ''' </summary>
    Public Sub New()
        jhra = New List(Of HariHJOAdvRAKRA)()
        jhra.Clear()
    End Sub
End Class

''法線直角方向
<System.Xml.Serialization.XmlRoot("法線直角方向")>
Public Class HariHJOAdvRAKRA
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public jhe As List(Of HariHJE1)

    ''' <summary>
    ''' This is the inner list, holding the 要素 entries for one 法線直角方向 element.
    ''' </summary>
    Public Sub New()
        jhe = New List(Of HariHJE1)()
        jhe.Clear()
    End Sub
End Class

''小梁と小梁
<System.Xml.Serialization.XmlRoot("小梁と小梁")>
Public Class HariHJOAdvKK
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public jhe As List(Of HariHJE1)

    ''' <summary>
    ''' This is a single flat list, with no direction level above the 要素 entries.
    ''' </summary>
    Public Sub New()
        jhe = New List(Of HariHJE1)()
        jhe.Clear()
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("ハンチ部")>
Public Class HariHH
    ''詳細設定適用SW
    <System.Xml.Serialization.XmlElement("詳細設定適用SW")>
    Public hhaSW As Integer

    ''隅角部ハンチ形状
    <System.Xml.Serialization.XmlElement("隅角部ハンチ形状")>
    Public chk As Integer

    ''基本設定
    <System.Xml.Serialization.XmlElement("基本設定")>
    Public hhb As HariHHE1

    ''詳細設定
    <System.Xml.Serialization.XmlElement("詳細設定")>
    Public hha As HariHHAdv

    ''水平ハンチ設置個所
    <System.Xml.Serialization.XmlElement("水平ハンチ設置個所")>
    Public hhi As HariHHI

    ''' <summary>
    ''' The basic form hhb, the detailed form hha and the location settings hhi are all built. The
    ''' switch hhaSW and the corner shape code chk both start at 0.
    ''' </summary>
    Public Sub New()
        hhb = New HariHHE1()
        hha = New HariHHAdv()
        hhi = New HariHHI()
        hhaSW = 0
        chk = 0
    End Sub
End Class

<System.Xml.Serialization.XmlRoot("要素")>
Public Class HariHHE1
    ''法線平行方向
    <System.Xml.Serialization.XmlElement("法線平行方向")>
    Public hp As HariHHE2

    ''法線直角方向
    <System.Xml.Serialization.XmlElement("法線直角方向")>
    Public hra As HariHHE2

    ''' <summary>
    ''' hp and hra share the HariHHE2 type. They are read and written the same way and differ only
    ''' in element name.
    ''' </summary>
    Public Sub New()
        hp = New HariHHE2()
        hra = New HariHHE2()
    End Sub
End Class

''' <summary>
''' This root name, 各要素, applies only when HariHHE2 is serialized alone. Nested inside HariHHE1, it
''' is written under the names 法線平行方向 or 法線直角方向.
''' </summary>
<System.Xml.Serialization.XmlRoot("各要素")>
Public Class HariHHE2
    ''幅
    <System.Xml.Serialization.XmlElement("幅")>
    Public hw As Double

    ''高さ
    <System.Xml.Serialization.XmlElement("高さ")>
    Public hh As Double

    Public Sub New()
        hw = 0.0
        hh = 0.0
    End Sub

End Class

''水平ハンチ設置個所
<System.Xml.Serialization.XmlRoot("水平ハンチ設置個所")>
Public Class HariHHI
    ''内部
    <System.Xml.Serialization.XmlElement("内部")>
    Public hi As Integer

    ''海側
    <System.Xml.Serialization.XmlElement("海側")>
    Public hs As Integer

    ''陸側
    <System.Xml.Serialization.XmlElement("陸側")>
    Public hg As Integer

    ''左側
    <System.Xml.Serialization.XmlElement("左側")>
    Public hl As Integer

    ''右側
    <System.Xml.Serialization.XmlElement("右側")>
    Public hr As Integer

    ''四隅
    <System.Xml.Serialization.XmlElement("四隅")>
    Public h4 As Integer

    ''' <summary>
    ''' There are six integer settings, one per location, all starting at 0. Each is independent, so
    ''' changing 四隅 does not change the side values.
    ''' </summary>
    Public Sub New()
        hi = 0
        hs = 0
        hg = 0
        hl = 0
        hr = 0
        h4 = 0
    End Sub
End Class

''詳細設定
<System.Xml.Serialization.XmlRoot("詳細設定")>
Public Class HariHHAdv
    ''法線直角方向
    <System.Xml.Serialization.XmlElement("法線直角方向")>
    Public jhra As List(Of HariHHAdvRA)

    Public Sub New()
        jhra = New List(Of HariHHAdvRA)()
        jhra.Clear()
    End Sub
End Class

''法線直角方向
<System.Xml.Serialization.XmlRoot("法線直角方向")>
Public Class HariHHAdvRA
    ''要素
    <System.Xml.Serialization.XmlElement("要素")>
    Public jhe As List(Of HariHHE1)

    ''' <summary>
    ''' Each inner list holds HariHHE1 entries for one 法線直角方向 element, giving the same two-level
    ''' layout as HariHJHAdv.
    ''' </summary>
    Public Sub New()
        jhe = New List(Of HariHHE1)()
        jhe.Clear()
    End Sub
End Class


''拡幅部
<System.Xml.Serialization.XmlRoot("拡幅部")>
Public Class HariHK
    ''設定方法SW
    <System.Xml.Serialization.XmlElement("設定方法SW")>
    Public hkSW As Integer

    ''法線直角方向
    <System.Xml.Serialization.XmlElement("法線直角方向")>
    Public hkra As List(Of HariHKRA)

    ''' <summary>
    ''' hkSW is not assigned here and keeps the Integer default of 0. hkra is a list of lists: one
    ''' HariHKRA per 法線直角方向 element, each listing HariHKRAP entries per 法線平行方向 element.
    ''' </summary>
    Public Sub New()
        hkra = New List(Of HariHKRA)()
        hkra.Clear()
    End Sub
End Class

''法線直角方向
<System.Xml.Serialization.XmlRoot("法線直角方向")>
Public Class HariHKRA
    ''法線平行方向
    <System.Xml.Serialization.XmlElement("法線平行方向")>
    Public hkp As List(Of HariHKRAP)

    Public Sub New()
        hkp = New List(Of HariHKRAP)()
        hkp.Clear()
    End Sub
End Class

''法線平行方向
<System.Xml.Serialization.XmlRoot("法線平行方向")>
Public Class HariHKRAP
    ''海側
    <System.Xml.Serialization.XmlElement("海側")>
    Public ks As Double

    ''陸側
    <System.Xml.Serialization.XmlElement("陸側")>
    Public kg As Double

    ''左側
    <System.Xml.Serialization.XmlElement("左側")>
    Public kl As Double

    ''右側
    <System.Xml.Serialization.XmlElement("右側")>
    Public kr As Double

    ''高さ
    <System.Xml.Serialization.XmlElement("高さ")>
    Public kh As Double

    ''形状
    <System.Xml.Serialization.XmlElement("形状")>
    Public kk As Double

    ''' <summary>
    ''' kk holds 形状 as a Double, while the other 形状 fields in this file are Integer. For example,
    ''' XML text 1 reads as 1.0 here, so code comparing it with Integer shape codes needs a
    ''' conversion.
    ''' </summary>
    Public Sub New()
        ks = 0.0
        kg = 0.0
        kl = 0.0
        kr = 0.0
        kh = 0.0
        kk = 0.0
    End Sub
End Class

End Namespace
