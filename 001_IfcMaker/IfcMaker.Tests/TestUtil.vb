Imports System.Reflection

Public Module TestUtil
    ''' <summary>
    ''' The program's own main form (My.Forms default instance), as sppckmnu uses it.
    ''' </summary>
    Public Function MainForm() As RCForm
        Dim forms As Object = GetType(RCForm).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty("RCForm").GetValue(forms), RCForm)
    End Function

    ''' <summary>
    ''' Runs action while closing every modal message box it opens; returns their texts.
    ''' </summary>
    Public Function CloseDialogsDuring(action As Action) As String
        Dim texts As String = ""
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If fm.Modal Then
                                       texts &= String.Join(" ", fm.Controls.Cast(Of Control).Select(Function(c) c.Text)) & vbLf
                                       fm.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        action()
        t.Stop()
        Return texts
    End Function

    ''' <summary>
    ''' Calls a Private member of the form.
    ''' </summary>
    Public Function CallPrivate(f As Object, name As String, ParamArray args() As Object) As Object
        Return f.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function
End Module
