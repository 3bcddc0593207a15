Imports System.IO
Imports System.Xml.Serialization

Namespace IfcMaker
''' <summary>
''' Reading and writing of the data files. As a module of IfcMaker it binds before
''' Microsoft.VisualBasic.FileIO.
''' </summary>
Public Module FileIO

    ''' <summary>
    ''' Reads an .ifm file (or IFCMAKER.ORG/EDT). On any failure returns False and leaves data as it
    ''' was; the callers show their own messages.
    ''' </summary>
    Function readXML(path As String, ByRef data As Root) As Boolean
        Return readAs(path, data)
    End Function

    ''' <summary>
    ''' Overwrites path with data.
    ''' </summary>
    Sub writeXML(path As String, data As Root)
        Using fs As FileStream = File.Create(path)
            Dim xs As New XmlSerializer(GetType(Root))
            xs.Serialize(fs, data)
        End Using
    End Sub

    ''' <summary>
    ''' Reads an .ifmd file (AS system output) into data; False leaves data as it was.
    ''' </summary>
    Function readXMLO(path As String, ByRef data As AS_Root) As Boolean
        Return readAs(path, data)
    End Function

    ''' <summary>
    ''' Reads the layer colours beside the exe. False when the file is missing, bad or holds fewer
    ''' than the 12 entries the model reads (11 layers and the lower pile).
    ''' </summary>
    Function readColorXML(ByRef lc As Color_Root) As Boolean
        Dim cr As Color_Root = Nothing
        If Not readAs(System.IO.Path.Combine(Application.StartupPath, "LayerColor.xml"), cr) OrElse cr.lc Is Nothing OrElse cr.lc.rgb.Count < 12 Then
            Return False
        End If
        lc = cr
        Return True
    End Function

    ''' <summary>
    ''' True when editFile differs from orgFile, or orgFile cannot be read. Numbers are compared to
    ''' 1e-6, since slopes pass through /100 and *100 on the way.
    ''' </summary>
    Function chk_data(editFile As String, orgFile As String) As Boolean
        Dim ed As Root = Nothing
        Dim org As Root = Nothing
        If Not readAs(orgFile, org) OrElse Not readAs(editFile, ed) Then Return True
        ' 形状 of the three basic joints is written by checkHanti on every model build, not by the
        ' user.
        ed.hr.hh.jo.hhb.jhpk.jk = org.hr.hh.jo.hhb.jhpk.jk
        ed.hr.hh.jo.hhb.jhrak.jk = org.hr.hh.jo.hhb.jhrak.jk
        ed.hr.hh.jo.hhb.jkk.jk = org.hr.hh.jo.hhb.jkk.jk
        Dim a As List(Of XElement) = leaves(ed)
        Dim b As List(Of XElement) = leaves(org)
        If a.Count <> b.Count Then Return True
        Dim x, y As Double
        For i As Integer = 0 To a.Count - 1
            If a(i).Name <> b(i).Name Then Return True
            If Double.TryParse(a(i).Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, x) And
               Double.TryParse(b(i).Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, y) Then
                If Math.Abs(x - y) > 0.000001 Then Return True
            ElseIf a(i).Value <> b(i).Value Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function readAs(Of T)(path As String, ByRef data As T) As Boolean
        Try
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
                data = CType(New XmlSerializer(GetType(T)).Deserialize(fs), T)
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The elements without children of data as XML, in document order.
    ''' </summary>
    Private Function leaves(data As Root) As List(Of XElement)
        Dim doc As New XDocument()
        Using w As Xml.XmlWriter = doc.CreateWriter()
            Dim xs As New XmlSerializer(GetType(Root))
            xs.Serialize(w, data)
        End Using
        Return doc.Descendants().Where(Function(e) Not e.HasElements).ToList()
    End Function

End Module
End Namespace
