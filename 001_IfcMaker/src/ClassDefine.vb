' Declares a public class in the IfcMaker namespace that has no members.
Namespace IfcMaker
Public Class ClassDefine
End Class
End Namespace
