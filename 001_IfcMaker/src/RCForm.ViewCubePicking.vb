' Implements OpenGL selection-mode picking for a view cube drawn in GlControl2, and moves that
' cube's camera toward a picked direction. ViewCube_PickPre puts the context into select mode,
' pushes the projection matrix and narrows it to a small box around the click, then sets the ortho
' projection and look-at modelview; the caller draws named geometry in between. ViewCube_PickPost
' must follow to pop that matrix, return to render mode and pick the nearest hit's name.
' ViewCube_CameraPos_Change turns such a number into a camera position on a sphere around
' ViewCubeTargetPos.
Option Strict Off
Option Explicit On

Imports System.Math
Imports OpenTK
Imports OpenTK.Graphics.OpenGL

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

#Region "ViewCube"
    Private Sub ViewCube_PickPre(ByVal sizeBuffer As Integer, ByVal selectBuffer() As UInt32, ByVal pointX As UInt32, ByVal pointY As UInt32, ByVal delX As UInt32, ByVal delY As UInt32)

        Dim viewport(3) As Integer

        GlControl2.MakeCurrent()

        ' セレクトバッファの設定
        GL.SelectBuffer(sizeBuffer, selectBuffer)

        ' セレクトモードに切り替え
        GL.RenderMode(RenderingMode.Select)

        GL.GetInteger(GetPName.Viewport, viewport)

        ' 名前スタックを初期化
        GL.InitNames()

        ' 投影行列を変更
        GL.MatrixMode(MatrixMode.Projection)

        GL.PushMatrix()
        GL.LoadIdentity()

        ' Window y grows downward but GL viewport y grows upward, so the click y is flipped with
        ' the viewport height.
        ViewCube_GluPickMatrix(pointX, viewport(3) - pointY, delX, delY, viewport)

        ' Passing 1 multiplies the ortho projection onto the pick matrix instead of resetting it.
        ViewCube_SetProjectionTransform(1)

        GL.MatrixMode(MatrixMode.Modelview)
        GL.LoadIdentity()


        ViewCube_SetModelViewTransform()

    End Sub

    Private Function ViewCube_PickPost(ByVal selectBuffer() As UInt32, ByVal pointX As UInt32, ByVal pointY As UInt32) As Integer

        GlControl2.MakeCurrent()

        ' 投影行列スタックを元に戻す
        GL.MatrixMode(MatrixMode.Projection)
        GL.PopMatrix()
        GL.MatrixMode(MatrixMode.Modelview)

        ' レンダーモードを戻す
        Dim rcnt As Integer = GL.RenderMode(RenderingMode.Render)

        ' RenderMode returns the hit count, which is negative when the select buffer overflowed;
        ' both that and zero give 0.
        If rcnt <= 0 Then
            Return 0
        End If

        '' ピックされた物の名前を代入

        ' セレクトされたオブジェクトの深度データ(0～1に正規化)
        Dim seldepth As Double
        Dim selnames(3) As UInt32
        Dim mindepth As Double = 999.9
        Dim nearestName As Integer = 0

        ' セレクトモード配列のインデックス
        Dim idx As Integer = 0

        ' Each hit record is: name count, minimum depth, maximum depth, then the names; depths are
        ' scaled by 4294967295 into 0..1.
        For i = 0 To rcnt - 1
            ' セレクトモード配列から名前数n取得し、sel_names配列に名前を代入する

            ' 名前の数を取得する
            Dim n As UInt32 = selectBuffer(idx)

            idx += 1

            ' 深度データを取得する
            seldepth = selectBuffer(idx) / 4294967295.0
            idx += 1
            Dim seldepth_f As Double = selectBuffer(idx) / 4294967295.0
            idx += 1

            ' 名前をsel_names配列に代入する
            For j As Long = 0 To n - 1
                selnames(j) = selectBuffer(idx)
                idx += 1
            Next

            ' 最も小さい深度データ(＝最も近くにあるオブジェクト)に反応する
            ' マウスイベントを実行する
            ' なお、クリックポイントから±2ピクセルの範囲内をピックする様に
            ' しているため、ピックエリア内面のクリックポイントに最も
            ' 近い部分が検出される事になる

            If seldepth < mindepth Then
                mindepth = seldepth
                ' Only the first name of the nearest record is kept.
                nearestName = selnames(0)
            End If
        Next

        Return nearestName
    End Function

    Private Sub ViewCube_GluPickMatrix(ByVal x As Double, ByVal y As Double, ByVal deltax As Double, ByVal deltay As Double, ByVal viewport As Integer())


        GlControl2.MakeCurrent()

        ' 引数が不正な場合にはなにもしない
        If deltax <= 0 Or deltay <= 0 Then
            Return
        End If

        ' クリックポイントが含まれる小領域に拡大
        GL.Translate((viewport(2) - 2 * (x - viewport(0))) / deltax, (viewport(3) - 2 * (y - viewport(1))) / deltay, 0)
        GL.Scale(viewport(2) / deltax, viewport(3) / deltay, 1.0)

    End Sub

    Private Sub ViewCube_SetProjectionTransform(ByVal selectsw As Integer)

        GlControl2.MakeCurrent()

        ' Any value other than 0 keeps the current projection matrix.
        If selectsw = 0 Then
            GL.MatrixMode(MatrixMode.Projection)
            GL.LoadIdentity()
        End If

        Dim mo As Matrix4d
        mo = Matrix4d.CreateOrthographic(12, 12, 0.001, 20)
        GL.MultMatrix(mo)

    End Sub

    Private Sub ViewCube_SetModelViewTransform()

        GlControl2.MakeCurrent()

        Dim up As Vector3d

        ' ビューポートの設定
        GL.Viewport(0, 0, GlControl2.Width, GlControl2.Height)

        ' 視点の設定
        up = New Vector3d(0, 0, 1)
        Dim mo As New Matrix4d
        mo = Matrix4d.LookAt(ViewCubeCameraPos, ViewCubeTargetPos, up)

        GL.MatrixMode(MatrixMode.Modelview)
        GL.LoadIdentity()
        GL.LoadMatrix(mo)

    End Sub

    Private Sub ViewCube_CameraPos_Change(wkno As Integer)
        ' For wkno = 10: wk1 = Int(9 / 8) = 1 and wk2 = 1, so polar and azimuth angles are both 45
        ' degrees.
        Dim wk1 As Integer = Int((wkno - 1) / 8)
        Dim wk2 As Integer = (wkno - 1) Mod 8

        Dim viewangle1 As Double
        If wk1 = 0 Then
            ' A tiny polar angle instead of 0 keeps the view direction from lying on the (0, 0, 1)
            ' up vector, which would leave LookAt without a defined orientation.
            viewangle1 = 0.001
        Else
            viewangle1 = 45 * wk1
        End If
        Dim viewangle2 As Double = wk2 * 45

        ' ラジアンに変換
        viewangle1 = viewangle1 * PI / 180
        viewangle2 = viewangle2 * PI / 180
        Dim wkc As Vector3d
        wkc = Vector3d.Subtract(ViewCubeCameraPos, ViewCubeTargetPos)
        Dim r As Double
        ' The camera keeps its current distance from the target.
        r = wkc.Length
        ViewCubeCameraPos.X = ViewCubeTargetPos.X + r * Sin(viewangle1) * Cos(viewangle2)
        ViewCubeCameraPos.Y = ViewCubeTargetPos.Y + r * Sin(viewangle1) * Sin(viewangle2)
        ViewCubeCameraPos.Z = ViewCubeTargetPos.Z + r * Cos(viewangle1)

    End Sub

#End Region


    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even when disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。

End Class
End Namespace
