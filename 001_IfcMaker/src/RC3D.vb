' Declares an empty RC3D class in the IfcMaker namespace.
Namespace IfcMaker
Public Class RC3D

End Class
End Namespace
