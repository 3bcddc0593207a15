' Shows a message with up to three buttons. It breaks long text into lines by measuring it one
' character at a time in the auto-sized label, then sizes the form around that label. The mode
' given to the constructor keeps all three buttons or hides the middle one. The clicked button
' leaves 0, 1 or 2 in result.
Namespace IfcMaker
Public Class MessageBoxYNC
    Public message1, message2 As String
    Public result As Integer
    Public mode As Integer
    Public spaceX As Integer = 35
    Public spaceYU As Integer = 25
    Public spaceYB As Integer = 55
    Public Sub New(s1 As String, s2 As String, m As Integer)
        InitializeComponent()
        message1 = s1
        message2 = s2
        mode = m

        Me.Text = message1
        Label1.Text = message2
        ' Each character is measured alone in the auto-sized label; a line break follows the
        ' character with which the running width reaches 890.
        If Label1.Width + spaceX * 2 >= MaximumSize.Width Then
            Dim lineWidth As Integer = 0
            Dim wrapped As String = ""
            For i As Integer = 0 To (message2.Length) - 1
                Label1.Text = message2(i)
                wrapped = wrapped + message2(i)
                ' Margins are taken off each single-character width. With 20-wide characters and
                ' an 890 limit, the break falls after the 45th character, since 44 × 20 = 880
                ' falls short.
                lineWidth = lineWidth + (Label1.Width - Label1.Margin.Left - Label1.Margin.Right)
                If lineWidth >= MaximumSize.Width - spaceX * 2 Then
                    wrapped = wrapped + vbNewLine
                    lineWidth = 0
                End If
                ' A line feed in the text already ends a line, so the count restarts after it
                ' rather than breaking early.
                If message2(i) = ControlChars.Lf Then
                    lineWidth = 0
                End If
            Next
            Label1.Text = wrapped
        End If
        ' The label is held to the height that leaves the buttons inside the largest form.
        Label1.MaximumSize = New Size(0, MaximumSize.Height - (Height - ClientSize.Height) - Button1.Height - spaceYU * 2 - 10)
        'change form size to label size
        Me.ClientSize = New Size(Label1.Width + spaceX * 2, Label1.Height + Button1.Height + spaceYU * 2 + 10)
        Label1.Location = New Point((ClientSize.Width - Label1.Width) / 2, spaceYU)
        ' Button2 is centred and Button1 ends 12 before it; Button3 starts Button3.Width + 12 past
        ' Button2's left edge.
        Button1.Location = New Point((ClientSize.Width - Button2.Width) / 2 - Button1.Width - 6 * 2, Label1.Height + spaceYU + 15)
        Button2.Location = New Point((ClientSize.Width - Button2.Width) / 2, Label1.Height + spaceYU + 15)
        Button3.Location = New Point((ClientSize.Width - Button2.Width) / 2 + Button3.Width + 6 * 2, Label1.Height + spaceYU + 15)
        ' Modes 1 and 2 hide Button2 and centre the other two as a pair; any other mode keeps all
        ' three buttons.
        If mode = 1 Then
            'hide NO button
            Button1.Location = New Point((ClientSize.Width - Button2.Width) / 2 - Button1.Width / 2 - 6 * 2, Label1.Height + spaceYU + 15)
            Button3.Location = New Point((ClientSize.Width - Button2.Width) / 2 + Button3.Width / 2 + 6 * 2, Label1.Height + spaceYU + 15)
            Button2.Visible = False
        ElseIf mode = 2 Then
            'change button text Cancel to NO
            Button1.Location = New Point((ClientSize.Width - Button2.Width) / 2 - Button1.Width / 2 - 6 * 2, Label1.Height + spaceYU + 15)
            Button3.Location = New Point((ClientSize.Width - Button2.Width) / 2 + Button3.Width / 2 + 6 * 2, Label1.Height + spaceYU + 15)
            Button2.Visible = False
            Button3.Text = "いいえ"
        End If
    End Sub

    Private Sub MessageBoxYNC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closing without a button leaves result at its earlier value, which is 0 for a new form.
        result = 0
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        result = 1
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        result = 2
        Me.Close()
    End Sub
End Class
End Namespace
