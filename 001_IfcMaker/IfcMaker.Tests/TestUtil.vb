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
    ''' A main form started as the program starts it: Load runs and its evaluation notice is closed.
    ''' </summary>
    Public Function Start() As RCForm
        Dim f As New RCForm()
        CloseDialogsDuring(Sub() f.Show())
        Return f
    End Function

    ''' <summary>
    ''' The folder of the test build, which holds the program's build output and pier.ifm.
    ''' </summary>
    Public ReadOnly Bin As String = IO.Path.GetDirectoryName(GetType(TestUtil).Assembly.Location)

    ''' <summary>
    ''' Opens a data file through the recent-file menu, which runs what File > Open runs after its
    ''' dialog (and falls back to the AS system import); the list it updates is removed again.
    ''' Returns the texts of the boxes it showed.
    ''' </summary>
    Public Function Open(f As RCForm, file As String) As String
        f.FRecentMenuItem1.Text = file
        Open = CloseDialogsDuring(Sub() CallPrivate(f, "FRecentMenuItem_Click", f.FRecentMenuItem1, EventArgs.Empty))
        If GetSetting("IfcMaker_RC", "Recent Files", "RecentFile1") <> "" Then DeleteSetting("IfcMaker_RC", "Recent Files")
    End Function

    ''' <summary>
    ''' Runs action while answering every modal box it opens: the button labelled answer is pressed
    ''' where there is one, otherwise the box is closed. Returns the boxes' texts.
    ''' </summary>
    Public Function CloseDialogsDuring(action As Action, Optional answer As String = Nothing) As String
        Dim texts As String = ""
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If fm.Modal Then
                                       texts &= String.Join(" ", fm.Controls.Cast(Of Control).Select(Function(c) c.Text)) & vbLf
                                       Dim b = fm.Controls.OfType(Of Button).FirstOrDefault(Function(c) c.Visible AndAlso c.Text = answer)
                                       If b Is Nothing Then fm.Close() Else b.PerformClick()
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
