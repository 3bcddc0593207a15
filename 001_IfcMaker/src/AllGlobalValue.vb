' Declares application-wide constants and the enumerations shared by the form and modules. Only
' SystemVer is mutable, and it is assigned outside this module; the enum members carry explicit
' numbers that other code compares against.
Namespace IfcMaker
Module AllGlobalValue

    Public Const ThisApp = "IfcMaker_RC"                                                           'AECライセンサー用のアプリケーション名
    Public SystemVer As String                                                                 '作成システムのバージョン
    Public Const ThisAppWeb = "IfcMaker_RC"                                                        'AECライセンサーWeb用のアプリケーション名
    Public Const ThisKey = "Recent Files"                                                      'MRUシステム用のキー

End Module

Public Enum Houkou
    xy_z
    xz_y
    yz_x
End Enum

''' <summary>
''' 入力チェック結果（形状 jk に格納）
''' </summary>
Public Enum ErrorType
    None = 0
    RequiredInput = 2
End Enum

''' <summary>
''' 1:平行投象 0:透視投象
''' </summary>
Public Enum glCameraType
    Perspective = 0
End Enum

''' <summary>
''' マウス操作状態（10以上はピック）
''' </summary>
Public Enum glMouseState
    ''' <summary>
    ''' Value 11 is above the threshold of 10 that the GlControl1 mouse handlers use to switch from
    ''' camera navigation to picking.
    ''' </summary>
    Pasting = 11
End Enum

End Namespace
