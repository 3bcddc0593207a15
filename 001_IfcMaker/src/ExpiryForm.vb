Namespace IfcMaker
''' <summary>
''' ネット認証用期限認証フォーム
''' </summary>
Public Class ExpiryForm
    Inherits Form
End Class
End Namespace
