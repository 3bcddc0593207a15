Namespace IfcMaker
''' <summary>
''' 起動画面（更新確認の間表示する）
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The label reads "Ver. " followed by SystemVer, which the & operator converts to text.
        LblVersion.Text = "Ver. " & SystemVer
    End Sub

    ''' <summary>
    ''' 起動処理中はメッセージループが回っていないため、ここで描画を済ませる。
    ''' </summary>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
        ' Runs the window messages still waiting after the base repaint, so startup code can call
        ' Refresh between its steps and keep the splash current.
        Application.DoEvents()
    End Sub
End Class
End Namespace
