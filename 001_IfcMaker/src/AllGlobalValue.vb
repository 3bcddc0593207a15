Namespace IfcMaker
Module AllGlobalValue

    ''' <summary>
    ''' The same name is used for the web licence below.
    ''' </summary>
    Public Const ThisApp = "IfcMaker_RC"                                                           'AECライセンサー用のアプリケーション名
    Public SystemVer As String                                                                 '作成システムのバージョン
    Public Const ThisAppWeb = "IfcMaker_RC"                                                        'AECライセンサーWeb用のアプリケーション名
    ''' <summary>
    ''' Key under which the recent-file list is kept.
    ''' </summary>
    Public Const ThisKey = "Recent Files"                                                      'MRUシステム用のキー

End Module

Public Enum Houkou
    xy_z
    xz_y
    yz_x
End Enum

End Namespace
