' Sets a form's caption, label and text box from the constructor, lays them out around the label's
' auto size, and records in result which button closed it. All layout happens in the constructor,
' before Load centres a mode-0 form on its owner.
Namespace IfcMaker
Public Class MessageBoxER
    Public message1, message2, message3 As String
    Public spaceX As Integer = 35
    Public spaceYU As Integer = 25
    Public spaceYB As Integer = 195
    Public Sub New(s1 As String, s2 As String, s3 As String, m As Integer)
        InitializeComponent()
        message1 = s1
        message2 = s2
        message3 = s3
        mode = m
        Me.Text = message1
        Label1.Text = message2
        TextBox1.Text = message3
        'change form size to label & textbox size
        Me.ClientSize = New Size(Label1.Width + spaceX * 2, Label1.Height + TextBox1.Height + Button1.Height + spaceYU * 2 + 10)
        Label1.Location = New Point((ClientSize.Width - Label1.Width) / 2, spaceYU)
        TextBox1.Size = New Size(Label1.Width, TextBox1.Height)
        TextBox1.Location = New Point((ClientSize.Width - TextBox1.Width) / 2, Label1.Height + spaceYU + 5)
        If mode = 0 Then
            'OK button only
            Button1.Location = New Point((ClientSize.Width - Button1.Width) / 2, Label1.Height + TextBox1.Height + spaceYU + 20)
            Button2.Visible = False
        Else
            'dealing with YN
            Button1.Location = New Point((ClientSize.Width - Button2.Width) / 2 - Button1.Width / 2 - 12, Label1.Height + TextBox1.Height + spaceYU + 20)
            Button2.Location = New Point((ClientSize.Width - Button2.Width) / 2 + Button2.Width / 2 + 12, Label1.Height + TextBox1.Height + spaceYU + 20)
            Button1.Text = "はい"
            Button2.Text = "いいえ"
        End If
    End Sub
    Public mode As Integer

    Private Sub MessageBoxER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If mode = 0 Then
            ' Owner must be set when the form is shown, since the owner's bounds place it.
            Me.Location = New Point(Owner.Location.X + (Owner.Width - Me.Width) / 2, Owner.Location.Y + (Owner.Height - Me.Height) / 2)
        End If
    End Sub
    Public result As Integer

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closing the form without a button also leaves the default 0.
        result = 0
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        result = 1
        Me.Close()
    End Sub


End Class
End Namespace
