Imports System.Xml.Serialization

Namespace IfcMaker

''' <summary>
''' シリアライズ用ルートクラス
''' </summary>
Public Class AS_Root
    ''' <summary>
    ''' 基本設定-RC梁桟橋
    ''' </summary>
    <XmlElement("基本設定-RC横桟橋")>
    Public rck As AS_RCKihon
    ''' <summary>
    ''' 補足情報-RC梁桟橋
    ''' </summary>
    <XmlElement("補足情報-RC横桟橋")>
    Public rch As AS_RCHosoku
    ''' <summary>
    ''' 梁設定
    ''' </summary>
    <XmlElement("梁設定")>
    Public hr As AS_Hari
    ''' <summary>
    ''' 床版設定
    ''' </summary>
    <XmlElement("床版設定")>
    Public sb As AS_Syouban
    ''' <summary>
    ''' 杭設定
    ''' </summary>
    <XmlElement("杭設定")>
    Public ki As AS_Kui
    ''' <summary>
    ''' 属性情報
    ''' </summary>
    <XmlElement("属性情報")>
    Public zk As AS_Zokusei
End Class
End Namespace
