Imports System.Xml.Serialization

Namespace IfcMaker
''' <summary>
''' XML用シリアライズクラス-RC単杭桟橋:DefineRCタグ
''' </summary>
<XmlRoot("基本設定-RC横桟橋")>
Public Class AS_RCKihon
    ''' <summary>
    ''' 上部工-延長:DefineRCタグ
    ''' </summary>
    <XmlElement("上部工-延長")>
    Public jl As Double
    ''' <summary>
    ''' 上部工-幅:DefineRCタグ
    ''' </summary>
    <XmlElement("上部工-幅")>
    Public jw As Double
    ''' <summary>
    ''' 法線方向梁列数:DefineRCタグ
    ''' </summary>
    <XmlElement("法線平行方向の梁の列数")>
    Public hpc As Integer
    ''' <summary>
    ''' The tag text is the file format. A renamed tag no longer matches older files, so
    ''' XmlSerializer skips that element and the field keeps its constructor value.
    ''' </summary>
    <XmlElement("法線直角方向の梁の列数")>
    Public hrac As Integer
    ''' <summary>
    ''' 舗装厚:DefineRCタグ
    ''' </summary>
    <XmlElement("舗装厚")>
    Public pvm As Double
    ''' <summary>
    ''' 渡版厚:DefineRCタグ
    ''' </summary>
    <XmlElement("渡版厚")>
    Public ho As Double
    ''' <summary>
    ''' 渡版幅:DefineRCタグ
    ''' </summary>
    <XmlElement("渡版幅")>
    Public how As Double
    ''' <summary>
    ''' 渡版舗装厚:DefineRCタグ
    ''' </summary>
    <XmlElement("渡版舗装厚")>
    Public pvmho As Double
    ''' <summary>
    ''' 上部工勾配:DefineRCタグ
    ''' </summary>
    <XmlElement("上部工勾配")>
    Public js As Double
    ''' <summary>
    ''' 渡版勾配:DefineRCタグ
    ''' </summary>
    <XmlElement("渡版勾配")>
    Public hos As Double
    ''' <summary>
    ''' 法線平行方向の杭の列数
    ''' </summary>
    <XmlElement("法線平行方向の杭の列数")>
    Public kpc As Integer
    ''' <summary>
    ''' 法線直角方向の杭の列数
    ''' </summary>
    <XmlElement("法線直角方向の杭の列数")>
    Public krac As Integer
    ''' <summary>
    ''' 杭間隔-法線平行方向
    ''' </summary>
    <XmlArray("法線平行方向の杭間隔")>
    <XmlArrayItem("杭間隔")>
    Public kip As New List(Of Double)
    ''' <summary>
    ''' 杭間隔-法線直角方向
    ''' </summary>
    <XmlArray("法線直角方向の杭間隔")>
    <XmlArrayItem("杭間隔")>
    Public kira As New List(Of Double)

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor and calls it before reading any
    ''' element. Each value set here is what a field keeps when its element is missing from the
    ''' file.
    ''' </summary>
    Public Sub New()
        jl = 0.0
        jw = 0.0
        ' Beam and pile counts are stored apart from kip and kira, and nothing in this class keeps
        ' a count equal to its list length.
        hpc = 0
        hrac = 0
        pvm = 0.0
        ho = 0.0
        how = 0.0
        pvmho = 0.0
        js = 0.0
        kpc = 0
        krac = 0

        ' Both lists are already empty from their initializers. Deserialization runs after this
        ' and appends each 杭間隔 item to the existing list, so any default item added here would
        ' stay in front of the loaded ones.
        kip.Clear()
        kira.Clear()

    End Sub
End Class
''' <summary>
''' XML用シリアライズクラス-RC単杭桟橋:DefineRC2タグ
''' </summary>
<XmlRoot("補足情報-RC横桟橋")>
Public Class AS_RCHosoku
    ''' <summary>
    ''' 業務名称:DefineRC2タグ
    ''' </summary>
    <XmlElement("業務名称")>
    Public name As String
    ''' <summary>
    ''' 桟橋種類:DefineRC2タグ
    ''' </summary>
    <XmlElement("桟橋種類")>
    Public kind As Integer
    ''' <summary>
    ''' 設計法:DefineRC2タグ
    ''' </summary>
    <XmlElement("設計法")>
    Public design As Integer
    ''' <summary>
    ''' 上部工天端高:DefineRC2タグ
    ''' </summary>
    <XmlElement("上部工天端高")>
    Public jt As Double
    ''' <summary>
    ''' 上部工下端高:DefineRC2タグ
    ''' </summary>
    <XmlElement("上部工下端高")>
    Public jle As Double
    ''' <summary>
    ''' 設計水位:DefineRC2タグ
    ''' </summary>
    <XmlElement("設計水位")>
    Public wl As Double
    ''' <summary>
    ''' 設計海底面前面:DefineRC2タグ
    ''' </summary>
    <XmlElement("設計海底面-前面")>
    Public sbf As Double
    ''' <summary>
    ''' 設計海底面背面:DefineRC2タグ
    ''' </summary>
    <XmlElement("設計海底面-背面")>
    Public sbb As Double
    ''' <summary>
    ''' 法勾配開始位置
    ''' </summary>
    <XmlElement("法勾配開始位置")>
    Public lgs As Double
    ''' <summary>
    ''' 法勾配終点位置
    ''' </summary>
    <XmlElement("法勾配終点位置")>
    Public lge As Double

    ''' <summary>
    ''' Set to an empty string rather than Nothing, so saving writes an empty 業務名称 element instead
    ''' of leaving it out.
    ''' </summary>
    Public Sub New()
        name = ""
        ' kind and design are saved as bare integers, so the meaning of each number is part of the
        ' file format.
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
''' <summary>
''' 梁設定
''' </summary>
<XmlRoot("梁設定")>
Public Class AS_Hari
    ''' <summary>
    ''' 法線平行方向
    ''' </summary>
    <XmlElement("法線平行方向")>
    Public hp As New AS_HariP
    ''' <summary>
    ''' 法線直角方向
    ''' </summary>
    <XmlElement("法線直角方向")>
    Public hra As New AS_HariRA
    ''' <summary>
    ''' ハンチ関連
    ''' </summary>
    <XmlElement("ハンチ")>
    Public hh As New AS_HariH
End Class
''' <summary>
''' 法線平行方向
''' </summary>
<XmlRoot("法線平行方向")>
Public Class AS_HariP
    ''' <summary>
    ''' 設定方法選択スイッチ
    ''' </summary>
    <XmlElement("設定方法選択SW")>
    Public hariPSW As Integer

    ''' <summary>
    ''' 寸法指定
    ''' </summary>
    <XmlElement("寸法指定")>
    Public hps As New AS_HariPSize

    ''' <summary>
    ''' 詳細設定
    ''' </summary>
    <XmlElement("詳細設定")>
    Public hpa As New AS_HariPAdv

    ''' <summary>
    ''' Only the switch needs setting here. hps and hpa are created by their initializers, so both
    ''' the size settings and the detailed settings always exist and are saved, whichever mode
    ''' hariPSW picks.
    ''' </summary>
    Public Sub New()
        hariPSW = 0

    End Sub
End Class
''' <summary>
''' 法線平行方向-寸法指定
''' </summary>
<XmlRoot("寸法指定")>
Public Class AS_HariPSize
    ''' <summary>
    ''' 梁幅
    ''' </summary>
    <XmlArray("梁幅")>
    <XmlArrayItem("幅")>
    Public hpw As New List(Of Double)

    ''' <summary>
    ''' 梁高
    ''' </summary>
    <XmlElement("梁高")>
    Public hph As Double

    ''' <summary>
    ''' 左小梁幅
    ''' </summary>
    <XmlElement("左小梁幅")>
    Public hplkw As Double

    ''' <summary>
    ''' 左小梁高
    ''' </summary>
    <XmlElement("左小梁高")>
    Public hplkh As Double

    ''' <summary>
    ''' 右小梁幅
    ''' </summary>
    <XmlElement("右小梁幅")>
    Public hprkw As Double

    ''' <summary>
    ''' 右小梁高
    ''' </summary>
    <XmlElement("右小梁高")>
    Public hprkh As Double

    ''' <summary>
    ''' 左小梁形状
    ''' </summary>
    <XmlElement("左小梁形状")>
    Public hplkk As Integer

    ''' <summary>
    ''' 右小梁形状
    ''' </summary>
    <XmlElement("右小梁形状")>
    Public hprkk As Integer

    ''' <summary>
    ''' hpw is written as one 梁幅 wrapper holding a 幅 element per width, in list order. An empty list
    ''' loads back as an empty list.
    ''' </summary>
    Public Sub New()
        hpw.Clear()

        hph = 0.0
        hplkw = 0.0
        hplkh = 0.0
        hprkw = 0.0
        hprkh = 0.0
        hplkk = 0
        hprkk = 0
    End Sub
End Class
''' <summary>
''' 法線平行方向-詳細設定
''' </summary>
<XmlRoot("詳細設定")>
Public Class AS_HariPAdv
    ''' <summary>
    ''' 小梁設定
    ''' </summary>
    <XmlElement("小梁")>
    Public hpk As New List(Of AS_HariPAdvK)

    ''' <summary>
    ''' 梁設定
    ''' </summary>
    <XmlElement("梁")>
    Public hph As New List(Of AS_HariPAdvH)

    ''' <summary>
    ''' A list marked XmlElement has no wrapper. Each item is written as a sibling 小梁 or 梁 element,
    ''' all hpk items before all hph items, and is read back in that order.
    ''' </summary>
    Public Sub New()
        hpk.Clear()
        hph.Clear()
    End Sub
End Class
''' <summary>
''' 小梁設定
''' </summary>
<XmlRoot("小梁")>
Public Class AS_HariPAdvK
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public hpke As New List(Of AS_HariPAdvKE)

    ''' <summary>
    ''' 小梁形状
    ''' </summary>
    <XmlElement("小梁形状")>
    Public hpkk As Integer

    ''' <summary>
    ''' One 小梁 entry holds its own 要素 list plus a single shape code for all of those elements.
    ''' </summary>
    Public Sub New()
        hpke.Clear()
        hpkk = 0

    End Sub
End Class
''' <summary>
''' 小梁要素
''' </summary>
<XmlRoot("要素")>
Public Class AS_HariPAdvKE
    ''' <summary>
    ''' 位置-左
    ''' </summary>
    <XmlElement("位置")>
    Public hpkel As Double

    ''' <summary>
    ''' 高さ
    ''' </summary>
    <XmlElement("高さ")>
    Public hpkeh As Double

    ''' <summary>
    ''' 幅
    ''' </summary>
    <XmlElement("幅")>
    Public hpkew As Double

    ''' <summary>
    ''' 幅-左
    ''' </summary>
    <XmlElement("幅-左")>
    Public hpkewl As Double

    ''' <summary>
    ''' 幅-右
    ''' </summary>
    <XmlElement("幅-右")>
    Public hpkewr As Double

    ''' <summary>
    ''' Uses the same tags as AS_HariPAdvHE. Which class is built on load depends only on the list
    ''' that holds the 要素 element, not on the tag.
    ''' </summary>
    Public Sub New()
        hpkel = 0.0
        hpkeh = 0.0
        hpkew = 0.0
        hpkewl = 0.0
        hpkewr = 0.0
    End Sub
End Class
''' <summary>
''' 梁要素
''' </summary>
<XmlRoot("梁")>
Public Class AS_HariPAdvH
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public hphe As New List(Of AS_HariPAdvHE)

    Public Sub New()
        hphe.Clear()

    End Sub
End Class
''' <summary>
''' 梁要素
''' </summary>
<XmlRoot("要素")>
Public Class AS_HariPAdvHE
    ''' <summary>
    ''' 位置-左
    ''' </summary>
    <XmlElement("位置")>
    Public hphel As Double

    ''' <summary>
    ''' 高さ
    ''' </summary>
    <XmlElement("高さ")>
    Public hpheh As Double

    ''' <summary>
    ''' 幅
    ''' </summary>
    <XmlElement("幅")>
    Public hphew As Double

    ''' <summary>
    ''' 幅-左
    ''' </summary>
    <XmlElement("幅-左")>
    Public hphewl As Double

    ''' <summary>
    ''' 幅-右
    ''' </summary>
    <XmlElement("幅-右")>
    Public hphewr As Double

    Public Sub New()
        hphel = 0.0
        hpheh = 0.0
        hphew = 0.0
        hphewl = 0.0
        hphewr = 0.0
    End Sub
End Class
''' <summary>
''' 法線直角方向
''' </summary>
<XmlRoot("法線直角方向")>
Public Class AS_HariRA
    ''' <summary>
    ''' 設定方法選択スイッチ
    ''' </summary>
    <XmlElement("設定方法選択SW")>
    Public hariRASW As Integer

    ''' <summary>
    ''' 寸法指定
    ''' </summary>
    <XmlElement("寸法指定")>
    Public hras As New AS_HariRASize

    ''' <summary>
    ''' 詳細設定
    ''' </summary>
    <XmlElement("詳細設定")>
    Public hraa As New AS_HariRAAdv

    ''' <summary>
    ''' Same pattern as AS_HariP: hras and hraa always exist and are saved, whatever hariRASW holds.
    ''' </summary>
    Public Sub New()
        hariRASW = 0
    End Sub
End Class
''' <summary>
''' 法線直角方向-寸法指定
''' </summary>
<XmlRoot("寸法設定")>
Public Class AS_HariRASize
    ''' <summary>
    ''' 梁幅
    ''' </summary>
    <XmlArray("梁幅")>
    <XmlArrayItem("幅")>
    Public hraw As New List(Of Double)

    ''' <summary>
    ''' 梁高
    ''' </summary>
    <XmlElement("梁高")>
    Public hrah As Double

    ''' <summary>
    ''' 海側小梁幅
    ''' </summary>
    <XmlElement("海側小梁幅")>
    Public hralkw As Double

    ''' <summary>
    ''' 海側小梁高
    ''' </summary>
    <XmlElement("海側小梁高")>
    Public hralkh As Double

    ''' <summary>
    ''' 陸側小梁幅
    ''' </summary>
    <XmlElement("陸側小梁幅")>
    Public hrarkw As Double

    ''' <summary>
    ''' 陸側小梁高
    ''' </summary>
    <XmlElement("陸側小梁高")>
    Public hrarkh As Double

    ''' <summary>
    ''' 海側小梁形状
    ''' </summary>
    <XmlElement("海側小梁形状")>
    Public hralkk As Integer

    ''' <summary>
    ''' 陸側小梁形状
    ''' </summary>
    <XmlElement("陸側小梁形状")>
    Public hrarkk As Integer

    ''' <summary>
    ''' When nested under AS_HariRA, this class is written with the 寸法指定 tag from the hras field.
    ''' The 寸法設定 name on XmlRoot is used only when this class is serialized by itself.
    ''' </summary>
    Public Sub New()
        hraw.Clear()

        hrah = 0.0
        hralkw = 0.0
        hralkh = 0.0
        hrarkw = 0.0
        hrarkh = 0.0
        hralkk = 0
        hrarkk = 0
    End Sub
End Class
''' <summary>
''' 法線直角方向-詳細設定
''' </summary>
<XmlRoot("詳細設定")>
Public Class AS_HariRAAdv
    ''' <summary>
    ''' 小梁設定
    ''' </summary>
    <XmlElement("小梁")>
    Public hrak As New List(Of AS_HariRAAdvK)
    ''' <summary>
    ''' 梁設定
    ''' </summary>
    <XmlElement("梁")>
    Public hrah As New List(Of AS_HariRAAdvH)

    ''' <summary>
    ''' hrah here is a list of AS_HariRAAdvH, not the Double of the same name in AS_HariRASize.
    ''' </summary>
    Public Sub New()
        hrak.Clear()
        hrah.Clear()
    End Sub
End Class
''' <summary>
''' 小梁設定
''' </summary>
<XmlRoot("小梁")>
Public Class AS_HariRAAdvK
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public hrake As New List(Of AS_HariRAAdvKE)

    ''' <summary>
    ''' 小梁形状
    ''' </summary>
    <XmlElement("小梁形状")>
    Public hrakk As Integer

    Public Sub New()
        hrake.Clear()
        hrakk = 0

    End Sub
End Class
''' <summary>
''' 小梁要素
''' </summary>
<XmlRoot("要素")>
Public Class AS_HariRAAdvKE
    ''' <summary>
    ''' 位置-海
    ''' </summary>
    <XmlElement("位置")>
    Public hrakel As Double

    ''' <summary>
    ''' 高さ
    ''' </summary>
    <XmlElement("高さ")>
    Public hrakeh As Double

    ''' <summary>
    ''' 幅
    ''' </summary>
    <XmlElement("幅")>
    Public hrakew As Double

    ''' <summary>
    ''' 幅-海
    ''' </summary>
    <XmlElement("幅-海")>
    Public hrakews As Double

    ''' <summary>
    ''' 幅-陸
    ''' </summary>
    <XmlElement("幅-陸")>
    Public hrakewg As Double

    ''' <summary>
    ''' This direction names its side widths 海 and 陸 where the parallel-direction elements use 左 and
    ''' 右, but the 位置 tag is the same in both.
    ''' </summary>
    Public Sub New()
        hrakel = 0.0
        hrakeh = 0.0
        hrakew = 0.0
        hrakews = 0.0
        hrakewg = 0.0

    End Sub
End Class
''' <summary>
''' 梁要素
''' </summary>
<XmlRoot("梁")>
Public Class AS_HariRAAdvH
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public hrahe As New List(Of AS_HariRAAdvHE)

    Public Sub New()
        hrahe.Clear()

    End Sub
End Class
''' <summary>
''' 梁要素
''' </summary>
<XmlRoot("要素")>
Public Class AS_HariRAAdvHE
    ''' <summary>
    ''' 位置-海
    ''' </summary>
    <XmlElement("位置")>
    Public hrahel As Double

    ''' <summary>
    ''' 高さ
    ''' </summary>
    <XmlElement("高さ")>
    Public hraheh As Double

    ''' <summary>
    ''' 幅
    ''' </summary>
    <XmlElement("幅")>
    Public hrahew As Double

    ''' <summary>
    ''' 幅-海
    ''' </summary>
    <XmlElement("幅-海")>
    Public hrahews As Double

    ''' <summary>
    ''' 幅-陸
    ''' </summary>
    <XmlElement("幅-陸")>
    Public hrahewg As Double

    Public Sub New()
        hrahel = 0.0
        hraheh = 0.0
        hrahew = 0.0
        hrahews = 0.0
        hrahewg = 0.0
    End Sub
End Class
''' <summary>
''' ハンチ関連
''' </summary>
<XmlRoot("ハンチ")>
Public Class AS_HariH
    ''' <summary>
    ''' 接合部-梁と梁
    ''' </summary>
    <XmlElement("接合部-梁と梁")>
    Public jhh As New AS_HariHJH

    ''' <summary>
    ''' 接合部-その他
    ''' </summary>
    <XmlElement("接合部-その他")>
    Public jo As New AS_HariHJO

    ''' <summary>
    ''' ハンチ部
    ''' </summary>
    <XmlElement("ハンチ部")>
    Public hh As New AS_HariHH
End Class
''' <summary>
''' 接合部-梁と梁
''' </summary>
<XmlRoot("接合部-梁と梁")>
Public Class AS_HariHJH
    ''' <summary>
    ''' 詳細設定適用スイッチ
    ''' </summary>
    <XmlElement("詳細設定適用SW")>
    Public hhaSW As Integer

    ''' <summary>
    ''' 基本設定
    ''' </summary>
    <XmlElement("基本設定")>
    Public hhb As New AS_HariHJE1

    ''' <summary>
    ''' 詳細設定
    ''' </summary>
    <XmlElement("詳細設定")>
    Public hha As New AS_HariHJHAdv

    ''' <summary>
    ''' hhb and hha are both built by their initializers and both saved. hhaSW is stored beside them
    ''' and does not stop either block from being written.
    ''' </summary>
    Public Sub New()
        hhaSW = 0
    End Sub
End Class
''' <summary>
''' 詳細設定
''' </summary>
<XmlRoot("詳細設定")>
Public Class AS_HariHJHAdv
    ''' <summary>
    ''' 法線直角方向
    ''' </summary>
    <XmlElement("法線直角方向")>
    Public jhra As New List(Of AS_HariHJHAdvRA)

    ''' <summary>
    ''' Two list levels: each 法線直角方向 entry holds its own 要素 list, so rows may differ in length.
    ''' Nothing here ties either count to hpc or hrac.
    ''' </summary>
    Public Sub New()
        jhra.Clear()
    End Sub
End Class
''' <summary>
''' 法線直角方向
''' </summary>
<XmlRoot("法線直角方向")>
Public Class AS_HariHJHAdvRA
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public jhe As New List(Of AS_HariHJE2)

    Public Sub New()
        jhe.Clear()
    End Sub
End Class
''' <summary>
''' 要素
''' </summary>
<XmlRoot("要素")>
Public Class AS_HariHJE1
    ''' <summary>
    ''' 法線平行方向
    ''' </summary>
    <XmlElement("法線平行方向")>
    Public jp As Double

    ''' <summary>
    ''' 法線直角方向
    ''' </summary>
    <XmlElement("法線直角方向")>
    Public jra As Double

    ''' <summary>
    ''' 形状
    ''' </summary>
    <XmlElement("形状")>
    Public jk As Integer

    ''' <summary>
    ''' Reused by the basic joint settings, by every field of AS_HariHJOBas and by each detailed
    ''' joint list. A field added here shows up in all of those places in the file.
    ''' </summary>
    Public Sub New()
        jp = 0.0
        jra = 0.0
        jk = 0
    End Sub
End Class
''' <summary>
''' 要素
''' </summary>
<XmlRoot("要素")>
Public Class AS_HariHJE2
    ''' <summary>
    ''' 海側
    ''' </summary>
    <XmlElement("海側")>
    Public js As Double

    ''' <summary>
    ''' 陸側
    ''' </summary>
    <XmlElement("陸側")>
    Public jg As Double

    ''' <summary>
    ''' 左側
    ''' </summary>
    <XmlElement("左側")>
    Public jl As Double

    ''' <summary>
    ''' 右側
    ''' </summary>
    <XmlElement("右側")>
    Public jr As Double

    ''' <summary>
    ''' 形状
    ''' </summary>
    <XmlElement("形状")>
    Public jk As Integer

    ''' <summary>
    ''' Unlike AS_HariHJE1, this element holds four sides (海側, 陸側, 左側, 右側) with one shape code.
    ''' </summary>
    Public Sub New()
        js = 0.0
        jg = 0.0
        jl = 0.0
        jr = 0.0
        jk = 0
    End Sub
End Class
''' <summary>
''' 接合部-その他
''' </summary>
<XmlRoot("接合部-その他")>
Public Class AS_HariHJO
    ''' <summary>
    ''' 詳細設定適用スイッチ
    ''' </summary>
    <XmlElement("詳細設定適用SW")>
    Public hhaSW As Integer

    ''' <summary>
    ''' 基本設定
    ''' </summary>
    <XmlElement("基本設定")>
    Public hhb As New AS_HariHJOBas

    ''' <summary>
    ''' 詳細設定
    ''' </summary>
    <XmlElement("詳細設定")>
    Public hha As New AS_HariHJOAdv
    ''' <summary>
    ''' Same layout as AS_HariHJH: hhb and hha always exist and are saved whatever hhaSW holds.
    ''' </summary>
    Public Sub New()
        hhaSW = 0
    End Sub

End Class
''' <summary>
''' 基本設定
''' </summary>
<XmlRoot("基本設定")>
Public Class AS_HariHJOBas
    ''' <summary>
    ''' 法線平行方向梁と小梁
    ''' </summary>
    <XmlElement("法線平行方向梁と小梁")>
    Public jhpk As New AS_HariHJE1

    ''' <summary>
    ''' 法線直角方向梁と小梁
    ''' </summary>
    <XmlElement("法線直角方向梁と小梁")>
    Public jhrak As New AS_HariHJE1

    ''' <summary>
    ''' 小梁と小梁
    ''' </summary>
    <XmlElement("小梁と小梁")>
    Public jkk As New AS_HariHJE1

End Class
''' <summary>
''' 詳細設定
''' </summary>
<XmlRoot("詳細設定")>
Public Class AS_HariHJOAdv
    ''' <summary>
    ''' 法線平行方向梁と小梁
    ''' </summary>
    <XmlElement("法線平行方向梁と小梁")>
    Public jhpk As New AS_HariHJOAdvPK
    ''' <summary>
    ''' 法線直角方向梁と小梁
    ''' </summary>
    <XmlElement("法線直角方向梁と小梁")>
    Public jhrak As New AS_HariHJOAdvRAK
    ''' <summary>
    ''' 小梁と小梁
    ''' </summary>
    <XmlElement("小梁と小梁")>
    Public jkk As New AS_HariHJOAdvKK
End Class

''' <summary>
''' 法線平行方向梁と小梁
''' </summary>
<XmlRoot("法線平行方向梁と小梁")>
Public Class AS_HariHJOAdvPK
    ''' <summary>
    ''' 法線平行方向
    ''' </summary>
    <XmlElement("法線平行方向")>
    Public jhp As New List(Of AS_HariHJOAdvPKP)

    ''' <summary>
    ''' Each 法線平行方向 entry wraps a 要素 list of AS_HariHJE1, the element type the basic setting uses
    ''' singly.
    ''' </summary>
    Public Sub New()
        jhp.Clear()
    End Sub
End Class
''' <summary>
''' 法線平行方向
''' </summary>
<XmlRoot("法線平行方向")>
Public Class AS_HariHJOAdvPKP
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public jhe As New List(Of AS_HariHJE1)

    Public Sub New()
        jhe.Clear()
    End Sub
End Class
''' <summary>
''' 法線直角方向梁と小梁
''' </summary>
<XmlRoot("法線直角方向梁と小梁")>
Public Class AS_HariHJOAdvRAK
    ''' <summary>
    ''' 法線直角方向
    ''' </summary>
    <XmlElement("法線直角方向")>
    Public jhra As New List(Of AS_HariHJOAdvRAKRA)

    Public Sub New()
        jhra.Clear()
    End Sub
End Class
''' <summary>
''' 法線直角方向
''' </summary>
<XmlRoot("法線直角方向")>
Public Class AS_HariHJOAdvRAKRA
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public jhe As New List(Of AS_HariHJE1)

    Public Sub New()
        jhe.Clear()
    End Sub
End Class
''' <summary>
''' 小梁と小梁
''' </summary>
<XmlRoot("小梁と小梁")>
Public Class AS_HariHJOAdvKK
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public jhe As New List(Of AS_HariHJE1)

    Public Sub New()
        jhe.Clear()
    End Sub
End Class
''' <summary>
''' ハンチ部
''' </summary>
<XmlRoot("ハンチ部")>
Public Class AS_HariHH
    ''' <summary>
    ''' 詳細設定適用スイッチ
    ''' </summary>
    <XmlElement("詳細設定適用SW")>
    Public hhaSW As Integer

    ''' <summary>
    ''' 隅角部ハンチ
    ''' </summary>
    <XmlElement("隅角部ハンチ形状")>
    Public chk As Integer

    ''' <summary>
    ''' 基本設定
    ''' </summary>
    <XmlElement("基本設定")>
    Public hhb As New AS_HariHHE1

    ''' <summary>
    ''' 詳細設定
    ''' </summary>
    <XmlElement("詳細設定")>
    Public hha As New AS_HariHHAdv

    ''' <summary>
    ''' chk is not set here, but as an Integer field it already starts at 0.
    ''' </summary>
    Public Sub New()
        hhaSW = 0
    End Sub
End Class
''' <summary>
''' 要素
''' </summary>
<XmlRoot("要素")>
Public Class AS_HariHHE1
    ''' <summary>
    ''' 法線平行方向
    ''' </summary>
    <XmlElement("法線平行方向")>
    Public hp As New AS_HariHHE2

    ''' <summary>
    ''' 法線直角方向
    ''' </summary>
    <XmlElement("法線直角方向")>
    Public hra As New AS_HariHHE2

End Class
''' <summary>
''' 各要素
''' </summary>
<XmlRoot("各要素")>
Public Class AS_HariHHE2
    ''' <summary>
    ''' 幅
    ''' </summary>
    <XmlElement("幅")>
    Public hw As Double

    ''' <summary>
    ''' 高さ
    ''' </summary>
    <XmlElement("高さ")>
    Public hh As Double

    ''' <summary>
    ''' AS_HariHHE1 has no constructor of its own and relies on the compiler-supplied parameterless
    ''' one. Its hp and hra come from initializers that call this constructor.
    ''' </summary>
    Public Sub New()
        hw = 0.0
        hh = 0.0
    End Sub
End Class
''' <summary>
''' 詳細設定
''' </summary>
<XmlRoot("詳細設定")>
Public Class AS_HariHHAdv
    ''' <summary>
    ''' 法線直角方向
    ''' </summary>
    <XmlElement("法線直角方向")>
    Public jhra As New List(Of AS_HariHHAdvRA)

    ''' <summary>
    ''' Same shape as AS_HariHJHAdv: a list of rows, each holding AS_HariHHE1 elements with a width
    ''' and height pair per direction.
    ''' </summary>
    Public Sub New()
        jhra.Clear()
    End Sub
End Class
''' <summary>
''' 法線直角方向
''' </summary>
<XmlRoot("法線直角方向")>
Public Class AS_HariHHAdvRA
    ''' <summary>
    ''' 要素
    ''' </summary>
    <XmlElement("要素")>
    Public jhe As New List(Of AS_HariHHE1)

    Public Sub New()
        jhe.Clear()
    End Sub
End Class
''' <summary>
''' 床版設定
''' </summary>
<XmlRoot("床版設定")>
Public Class AS_Syouban
    ''' <summary>
    ''' 内部厚のみ
    ''' </summary>
    <XmlElement("内部")>
    Public inside As Double

    ''' <summary>
    ''' 端部-法線直角方向海側
    ''' </summary>
    <XmlElement("端部-法線直角方向海側")>
    Public edgeRAS As Double

    ''' <summary>
    ''' 端部-法線直角方向陸側
    ''' </summary>
    <XmlElement("端部-法線直角方向陸側")>
    Public edgeRAG As Double

    ''' <summary>
    ''' 端部-法線平行方向左側
    ''' </summary>
    <XmlElement("端部-法線平行方向左側")>
    Public edgePL As Double

    ''' <summary>
    ''' 端部-法線平行方向右側
    ''' </summary>
    <XmlElement("端部-法線平行方向右側")>
    Public edgePR As Double

    ''' <summary>
    ''' A missing 内部 or 端部 element also loads as 0, so a 0 here cannot tell an absent value from a
    ''' zero thickness.
    ''' </summary>
    Public Sub New()
        inside = 0.0
        edgeRAS = 0.0
        edgeRAG = 0.0
        edgePL = 0.0
        edgePR = 0.0
    End Sub
End Class
''' <summary>
''' 杭設定
''' </summary>
<XmlRoot("杭設定")>
Public Class AS_Kui
    ''' <summary>
    ''' 杭配置
    ''' </summary>
    <XmlElement("杭配置")>
    Public kp As New AS_KuiP

    ''' <summary>
    ''' 杭配置補強
    ''' </summary>
    <XmlElement("杭配置補強")>
    Public kpr As New AS_KuiPR

    ''' <summary>
    ''' 杭自由配置
    ''' </summary>
    <XmlElement("杭自由配置")>
    Public kfp As New AS_KuiFP

    ''' <summary>
    ''' 杭自由配置補強
    ''' </summary>
    <XmlElement("杭自由配置補強")>
    Public kfpr As New AS_KuiFPR
End Class
''' <summary>
''' 杭配置
''' </summary>
<XmlRoot("杭配置")>
Public Class AS_KuiP
    ''' <summary>
    ''' 法線平行方向毎設定SW
    ''' </summary>
    <XmlElement("法線平行方向毎設定SW")>
    Public kpSW As Integer

    ''' <summary>
    ''' 法線平行方向
    ''' </summary>
    <XmlElement("法線平行方向")>
    Public kpp As New List(Of AS_KuiPP)

    ''' <summary>
    ''' An empty kpp writes no 法線平行方向 element at all and loads back as an empty list.
    ''' </summary>
    Public Sub New()
        kpSW = 0
        kpp.Clear()
    End Sub
End Class
''' <summary>
''' 法線平行方向
''' </summary>
<XmlRoot("法線平行方向")>
Public Class AS_KuiPP
    ''' <summary>
    ''' 法線直角方向
    ''' </summary>
    <XmlElement("法線直角方向")>
    Public kppra As New List(Of AS_KuiPPRA)

    Public Sub New()
        kppra.Clear()
    End Sub
End Class
''' <summary>
''' 法線直角方向
''' </summary>
<XmlRoot("法線直角方向")>
Public Class AS_KuiPPRA
    ''' <summary>
    ''' 位置X
    ''' </summary>
    <XmlElement("位置X")>
    Public kx As Double

    ''' <summary>
    ''' 位置Y
    ''' </summary>
    <XmlElement("位置Y")>
    Public ky As Double

    ''' <summary>
    ''' 位置Z
    ''' </summary>
    <XmlElement("位置Z")>
    Public kz As Double

    ''' <summary>
    ''' 杭種別
    ''' </summary>
    <XmlElement("杭種1")>
    Public kk1 As Integer

    ''' <summary>
    ''' 杭長
    ''' </summary>
    <XmlElement("杭長")>
    Public kl As Double

    ''' <summary>
    ''' 傾斜角
    ''' </summary>
    <XmlElement("傾斜角")>
    Public kia As Double

    ''' <summary>
    ''' 傾斜角方向
    ''' </summary>
    <XmlElement("傾斜角方向")>
    Public kiad As Double

    ''' <summary>
    ''' 杭径
    ''' </summary>
    <XmlElement("杭径")>
    Public kd As Double

    ''' <summary>
    ''' 杭厚さ
    ''' </summary>
    <XmlElement("杭厚さ1")>
    Public kt1 As Double

    ''' <summary>
    ''' 継杭-上杭長
    ''' </summary>
    <XmlElement("継杭-上杭長")>
    Public kjl As Double

    ''' <summary>
    ''' 杭種別2
    ''' </summary>
    <XmlElement("杭種2")>
    Public kk2 As Integer

    ''' <summary>
    ''' 杭厚さ2
    ''' </summary>
    <XmlElement("杭厚さ2")>
    Public kt2 As Double

    ''' <summary>
    ''' 充填材
    ''' </summary>
    <XmlElement("充填材")>
    Public kj As New List(Of AS_KuiPPRAJ)

    ''' <summary>
    ''' AS_KuiFPE has the same fields and tags, but the two are separate types, so a field added to
    ''' one is not read or written for the other.
    ''' </summary>
    Public Sub New()
        kx = 0.0
        ky = 0.0
        kz = 0.0
        kk1 = 0
        kl = 0.0
        kia = 0.0
        kiad = 0.0
        kd = 0.0
        kt1 = 0.0
        kjl = 0.0
        kk2 = 0
        kt2 = 0.0
        ' Each 充填材 entry is written as a repeated sibling element, and an empty kj writes none.
        kj.Clear()
    End Sub

End Class
''' <summary>
''' 充填材
''' </summary>
<XmlRoot("充填材")>
Public Class AS_KuiPPRAJ
    ''' <summary>
    ''' 上限位置
    ''' </summary>
    <XmlElement("上限位置")>
    Public kjjl As Double

    ''' <summary>
    ''' 有無
    ''' </summary>
    <XmlElement("有無")>
    Public kjpa As Integer

    Public Sub New()
        kjjl = 0.0
        kjpa = 0
    End Sub
End Class
''' <summary>
''' 杭配置補強
''' </summary>
<XmlRoot("杭配置補強")>
Public Class AS_KuiPR
    ''' <summary>
    ''' 法線平行方向毎設定SW
    ''' </summary>
    <XmlElement("法線平行方向毎設定SW")>
    Public kprSW As Integer

    ''' <summary>
    ''' 法線平行方向
    ''' </summary>
    <XmlElement("法線平行方向")>
    Public kprp As New List(Of AS_KuiPRP)

    ''' <summary>
    ''' Same two-level layout as AS_KuiP. Nothing here requires kprp to have as many rows as kpp.
    ''' </summary>
    Public Sub New()
        kprSW = 0
        kprp.Clear()
    End Sub
End Class
''' <summary>
''' 法線平行方向
''' </summary>
<XmlRoot("法線平行方向")>
Public Class AS_KuiPRP
    ''' <summary>
    ''' 法線直角方向
    ''' </summary>
    <XmlElement("法線直角方向")>
    Public kprpra As New List(Of AS_KuiPRPRA)

    Public Sub New()
        kprpra.Clear()
    End Sub
End Class
''' <summary>
''' 法線直角方向
''' </summary>
<XmlRoot("法線直角方向")>
Public Class AS_KuiPRPRA
    ''' <summary>
    ''' 補強補修方法選択
    ''' </summary>
    <XmlElement("補強補修方法")>
    Public krm As Integer

    ''' <summary>
    ''' 位置上限
    ''' </summary>
    <XmlElement("位置上限")>
    Public klu As Double

    ''' <summary>
    ''' 位置下限
    ''' </summary>
    <XmlElement("位置下限")>
    Public kll As Double

    ''' <summary>
    ''' コンクリート厚
    ''' </summary>
    <XmlElement("コンクリート厚")>
    Public kct As Double

    ''' <summary>
    ''' 鋼板径
    ''' </summary>
    <XmlElement("鋼板径")>
    Public ksd As Double

    ''' <summary>
    ''' 鋼板厚
    ''' </summary>
    <XmlElement("鋼板厚")>
    Public kst As Double

    ''' <summary>
    ''' 鋼材種別
    ''' </summary>
    <XmlElement("鋼材種類")>
    Public ksk As Integer

    ''' <summary>
    ''' スリット数-上部
    ''' </summary>
    <XmlElement("スリット数-上部")>
    Public ksnu As Integer

    ''' <summary>
    ''' スリット数-下部
    ''' </summary>
    <XmlElement("スリット数-下部")>
    Public ksnl As Integer

    ''' <summary>
    ''' スリット長-上部
    ''' </summary>
    <XmlElement("スリット長-上部")>
    Public kslu As Double

    ''' <summary>
    ''' スリット長-下部
    ''' </summary>
    <XmlElement("スリット長-下部")>
    Public ksll As Double

    ''' <summary>
    ''' スリット幅-上部
    ''' </summary>
    <XmlElement("スリット幅-上部")>
    Public kswu As Double

    ''' <summary>
    ''' スリット幅-下部
    ''' </summary>
    <XmlElement("スリット幅-下部")>
    Public kswl As Double

    ''' <summary>
    ''' Slit counts ksnu and ksnl are Integers, while slit lengths and widths are Doubles. All of
    ''' them start at 0.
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
''' 杭自由配置
''' </summary>
<XmlRoot("杭自由配置")>
Public Class AS_KuiFP
    ''' <summary>
    ''' 各要素杭データ
    ''' </summary>
    <XmlElement("杭要素")>
    Public kfpe As New List(Of AS_KuiFPE)

    ''' <summary>
    ''' Free placement keeps a flat list of 杭要素, with no row level as in AS_KuiP.
    ''' </summary>
    Public Sub New()
        kfpe.Clear()
    End Sub
End Class
''' <summary>
''' 杭要素
''' </summary>
<XmlRoot("杭要素")>
Public Class AS_KuiFPE
    ''' <summary>
    ''' 位置X
    ''' </summary>
    <XmlElement("位置X")>
    Public kx As Double

    ''' <summary>
    ''' 位置Y
    ''' </summary>
    <XmlElement("位置Y")>
    Public ky As Double

    ''' <summary>
    ''' 位置Z
    ''' </summary>
    <XmlElement("位置Z")>
    Public kz As Double

    ''' <summary>
    ''' 杭種別
    ''' </summary>
    <XmlElement("杭種1")>
    Public kk1 As Integer

    ''' <summary>
    ''' 杭長
    ''' </summary>
    <XmlElement("杭長")>
    Public kl As Double

    ''' <summary>
    ''' 傾斜角
    ''' </summary>
    <XmlElement("傾斜角")>
    Public kia As Double

    ''' <summary>
    ''' 傾斜角方向
    ''' </summary>
    <XmlElement("傾斜角方向")>
    Public kiad As Double

    ''' <summary>
    ''' 杭径
    ''' </summary>
    <XmlElement("杭径")>
    Public kd As Double

    ''' <summary>
    ''' 杭厚さ
    ''' </summary>
    <XmlElement("杭厚さ1")>
    Public kt1 As Double

    ''' <summary>
    ''' 継杭-上杭長
    ''' </summary>
    <XmlElement("継杭-上杭長")>
    Public kjl As Double

    ''' <summary>
    ''' 杭種別2
    ''' </summary>
    <XmlElement("杭種2")>
    Public kk2 As Integer

    ''' <summary>
    ''' 杭厚さ2
    ''' </summary>
    <XmlElement("杭厚さ2")>
    Public kt2 As Double

    ''' <summary>
    ''' 充填材
    ''' </summary>
    <XmlElement("充填材")>
    Public kj As New List(Of AS_KuiFPEJ)

    ''' <summary>
    ''' Same defaults as AS_KuiPPRA. kj starts empty, and loaded 充填材 items are appended to it.
    ''' </summary>
    Public Sub New()
        kx = 0.0
        ky = 0.0
        kz = 0.0
        kk1 = 0
        kl = 0.0
        kia = 0.0
        kiad = 0.0
        kd = 0.0
        kt1 = 0.0
        kjl = 0.0
        kk2 = 0
        kt2 = 0.0
        kj.Clear()
    End Sub
End Class

End Namespace
