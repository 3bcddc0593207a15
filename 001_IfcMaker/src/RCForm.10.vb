Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
