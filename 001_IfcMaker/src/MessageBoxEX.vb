Namespace IfcMaker
''' <summary>
''' One-button notice titled s1 showing s2; the form is sized to fit the label.
''' </summary>
Public Class MessageBoxEX
    Public message1, message2 As String
    Public spaceX As Integer = 35
    Public spaceYU As Integer = 25
    Public spaceYB As Integer = 55

    Public Sub New(s1 As String, s2 As String)
        InitializeComponent()
        message1 = s1
        message2 = s2

        Me.Text = message1
        Label1.Text = message2
        ' Capping the auto-sized label makes long text wrap; with the 960 maximum the label is
        ' held to 960 - 70 = 890, and to the height that leaves the button inside the form.
        If Label1.Width + spaceX * 2 >= MaximumSize.Width Then
            Label1.MaximumSize = New Size(MaximumSize.Width - spaceX * 2, MaximumSize.Height - (Height - ClientSize.Height) - Button1.Height - spaceYU * 2 - 10)

        End If
        'change form size to label size
        Me.ClientSize = New Size(Label1.Width + spaceX * 2, Label1.Height + Button1.Height + spaceYU * 2 + 10)
        Label1.Location = New Point((ClientSize.Width - Label1.Width) / 2, spaceYU)
        Button1.Location = New Point((ClientSize.Width - Button1.Width) / 2, Label1.Height + spaceYU + 15)
    End Sub

    Private Sub MessageBoxEX_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
End Namespace
