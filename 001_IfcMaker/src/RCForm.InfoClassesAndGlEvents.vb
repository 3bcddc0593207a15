' Defines four value holders (HariInfo, SetsugoInfo, KakufukuInfo, KuiInfo), each with a zeroing
' constructor and a copy constructor, plus the event handlers for the main model view and a
' view-cube view. The GlControl1 mouse handlers share MouseState with the picking code: below 10,
' a left or right drag rotates or pans the camera; at 10 or more, a left click picks a part. Each
' camera change goes through OpenTK_UpdateCameraPosition before Refresh. Paint then redraws from
' PltParts, honouring each layer's Dispflag and the selection indices. GlControl2 picks a
' view-cube face on mouse move and applies it to both cameras on click.
Imports OpenTK                      '基本クラス
Imports OpenTK.Graphics.OpenGL

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' No is set only by the copy constructor; the other two constructors leave it at 0. Subst is a
    ''' separate two-element array in each instance, so the copy constructor copies its values
    ''' rather than sharing the array.
    ''' </summary>
    Private Class HariInfo
        Public No As Integer
        Public B As Double 'RC柱Width 
        Public H As Double 'RC柱Depth
        Public Pitch As Double
        Public x As Double
        Public y As Double
        Public Lsw As Integer
        Public L As Double
        Public Subst(1) As Double '端部補足(0:始点、1:終点)
        Public Sub New()
            Me.B = 0.0
            Me.H = 0.0
            Me.Pitch = 0.0
            Me.x = 0.0
            Me.y = 0.0
            Me.L = 0.0
            Me.Lsw = 0
            Me.Subst(0) = 0.0
            Me.Subst(1) = 0.0

        End Sub
        Public Sub New(iHari As HariInfo)
            Me.No = iHari.No
            Me.B = iHari.B
            Me.H = iHari.H
            Me.Pitch = iHari.Pitch
            Me.x = iHari.x
            Me.y = iHari.y
            Me.L = iHari.L
            Me.Lsw = iHari.Lsw
            Me.Subst(0) = iHari.Subst(0)
            Me.Subst(1) = iHari.Subst(1)
        End Sub

        ''' <summary>
        ''' Arguments map in order to B, H, Pitch, x, y, L, Lsw and then the start and end entries
        ''' of Subst.
        ''' </summary>
        Public Sub New(ByVal iB As Double, iH As Double, iP As Double, ix As Double, iy As Double, iL As Double,
                       iLsw As Integer, ByVal iSubstA As Double, iSubstB As Double)
            Me.B = iB
            Me.H = iH
            Me.Pitch = iP
            Me.x = ix
            Me.y = iy
            Me.L = iL
            Me.Lsw = iLsw
            Me.Subst(0) = iSubstA
            Me.Subst(1) = iSubstB
        End Sub

    End Class

    'クラス定義------------------------------------------------------
    Private Class SetsugoInfo
        Public Umi As Double '海側
        Public Riku As Double '陸側
        Public Left As Double  '左側
        Public Right As Double  '右側
        Public Tp As Integer 'タイプ
        Public Sub New()
            Umi = 0
            Riku = 0
            Left = 0
            Right = 0
            Tp = 0
        End Sub
        Public Sub New(iStg As SetsugoInfo)
            Umi = iStg.Umi
            Riku = iStg.Riku
            Left = iStg.Left
            Right = iStg.Right
            Tp = iStg.Tp
        End Sub
        ''' <summary>
        ''' iTp is passed ByRef but is only read, so the caller's variable is left unchanged.
        ''' </summary>
        Public Sub New(iUmi As Double, iRiku As Double, iL As Double, iR As Double, ByRef iTp As Integer)
            Umi = iUmi
            Riku = iRiku
            Left = iL
            Right = iR
            Tp = iTp
        End Sub

    End Class
    'クラス定義------------------------------------------------------
    Private Class KakufukuInfo
        Public Ba As Double '補強断面の左端からの距離
        Public Bb As Double '補強断面の左端からの距離
        Public Bc As Double '補強断面の左端からの距離
        Public Bd As Double '補強断面の左端からの距離
        Public Ha As Double '補強高さTop
        Public Hb As Double '補強高さBase
        Public Tp As Double 'タイプ
        Public Sub New()
            Me.Ba = 0.0
            Me.Bb = 0.0
            Me.Bc = 0.0
            Me.Bd = 0.0
            Me.Ha = 0.0
            Me.Hb = 0.0
            Me.Tp = 0
        End Sub
        Public Sub New(iKkf As KakufukuInfo)
            Me.Ba = iKkf.Ba
            Me.Bb = iKkf.Bb
            Me.Bc = iKkf.Bc
            Me.Bd = iKkf.Bd
            Me.Ha = iKkf.Ha
            Me.Hb = iKkf.Hb
            Me.Tp = iKkf.Tp
        End Sub

        ''' <summary>
        ''' Hb has no parameter here and is set to 0, while the Integer iTp is widened into the
        ''' Double field Tp.
        ''' </summary>
        Public Sub New(iBa As Double, iBb As Double, iBc As Double, iBd As Double, iHa As Double, iTp As Integer)
            Me.Ba = iBa
            Me.Bb = iBb
            Me.Bc = iBc
            Me.Bd = iBd
            Me.Ha = iHa
            Me.Hb = 0
            Me.Tp = iTp
        End Sub
    End Class
    'クラス定義------------------------------------------------------
    Private Class KuiInfo
        Public Bno As Integer
        Public Lno As Integer
        Public x As Double, y As Double, z As Double      '杭座標
        Public psw As Integer
        Public Tp1 As Integer
        Public fai As Double    '杭サイズ
        Public T1 As Double    '杭板厚
        Public La As Double    '杭上端距離
        Public Lu As Double    '杭下端距離
        Public tht As Double    '杭角度
        Public thtB As Double    '杭孔角度
        Public L1 As Double      '杭孔幅
        Public T2 As Double      '杭孔高
        Public Tp2 As Integer      '杭孔タイプ
        ''' <summary>
        ''' Bno and Lno start at -1 rather than 0, while every coordinate, size, angle and type
        ''' field starts at 0.
        ''' </summary>
        Public Sub New()
            Bno = -1
            Lno = -1
            Me.x = 0.0
            Me.y = 0.0
            Me.z = 0.0
            psw = 0
            Tp1 = 0
            Me.fai = 0.0
            Me.T1 = 0.0
            Me.La = 0.0
            Me.Lu = 0.0
            Me.tht = 0.0
            Me.thtB = 0.0
            Me.L1 = 0.0
            Me.T2 = 0.0
            Tp2 = 0
        End Sub
        ''' <summary>
        ''' Sets only the two numbers; all other fields are zeroed exactly as in the parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New(iBno As Integer, iLno As Integer)
            Bno = iBno
            Lno = iLno
            Me.x = 0.0
            Me.y = 0.0
            Me.z = 0.0
            psw = 0
            Tp1 = 0
            Me.fai = 0.0
            Me.T1 = 0.0
            Me.La = 0.0
            Me.Lu = 0.0
            Me.tht = 0.0
            Me.thtB = 0.0
            Me.L1 = 0.0
            Me.T2 = 0.0
            Tp2 = 0
        End Sub


        Public Sub New(wkKui As KuiInfo)
            Bno = wkKui.Bno
            Lno = wkKui.Lno
            Me.x = wkKui.x
            Me.y = wkKui.y
            Me.z = wkKui.z
            Me.psw = wkKui.psw
            Me.Tp1 = wkKui.Tp1
            Me.fai = wkKui.fai
            Me.T1 = wkKui.T1
            Me.La = wkKui.La
            Me.Lu = wkKui.Lu
            Me.tht = wkKui.tht
            Me.thtB = wkKui.thtB
            Me.L1 = wkKui.L1
            Me.T2 = wkKui.T2
            Me.Tp2 = wkKui.Tp2
        End Sub

    End Class

    Private Sub GlControl1_Paint(sender As Object, e As PaintEventArgs) Handles GlControl1.Paint
        ' Both GL controls issue calls through the same static GL API, so each handler must first
        ' make its own control's context current; otherwise the calls would land in the other
        ' control's context.
        GlControl1.MakeCurrent() 'コンテキストを有効にする

        ' Clear the buffer
        GL.Clear(ClearBufferMask.ColorBufferBit)
        ' Depth must be cleared every frame along with colour, or depth values left from the
        ' previous frame would hide the new geometry.
        GL.Clear(ClearBufferMask.DepthBufferBit)

        ' Setup transformations
        SetModelViewTransform()

        '・・・・3D描画処理
        If polygonFill = 1 Then
            ' All visible parts are sent in a single Triangles batch, and the material is switched
            ' per part inside Begin/End, where glMaterial calls are permitted.
            GL.Begin(BeginMode.Triangles)
            For i = 0 To PltParts.Item.Count - 1
                ' LayerNo is 1-based, so one is subtracted to index Layer; parts on a hidden layer
                ' are skipped entirely.
                If PltParts.Layer(PltParts.Item(i).LayerNo - 1).Dispflag = True Then
                    '選択パーツのとき色を変える
                    If SelPartsIdx = i Then
                        ' The selected part ignores its own colour and is drawn yellow for its
                        ' ambient, diffuse and specular terms.
                        GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Ambient, New Single() {1.0, 1.0, 0.0, 0.0})
                        GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Diffuse, New Single() {1.0, 1.0, 0.0, 0.0})
                        GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Specular, New Single() {1.0, 1.0, 0.0, 0.0})
                        GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Shininess, 8.0F)
                    Else
                        ' Unselected parts use their cRf, cGf and cBf values for all three
                        ' material terms, which gives a uniform tint.
                        GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Ambient, New Single() {PltParts.Item(i).cRf, PltParts.Item(i).cGf, PltParts.Item(i).cBf, 0.0})
                        GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Diffuse, New Single() {PltParts.Item(i).cRf, PltParts.Item(i).cGf, PltParts.Item(i).cBf, 0.0})
                        GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Specular, New Single() {PltParts.Item(i).cRf, PltParts.Item(i).cGf, PltParts.Item(i).cBf, 0.0})
                        GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Shininess, 8.0F)
                    End If
                    ' face_p holds three points per triangle and face_v one normal per triangle,
                    ' so triangle j uses face_v(j) and face_p(3j) to face_p(3j+2); for example, 12
                    ' points give triangles 0 to 3.
                    For j = 0 To CInt(PltParts.Item(i).face_p.Count / 3 - 1)
                        GL.Normal3(PltParts.Item(i).face_v(j)) 'd法線
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 0))
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 1))
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 2))
                    Next
                End If
            Next
            GL.End()
        End If

        '・・・・3D描画処理
        If polygonLine = 1 Then
            ' Lighting is switched off so that Color3 sets the edge colour directly, and it is
            ' switched back on afterwards for the shaded pass.
            GL.Disable(EnableCap.Lighting)
            GL.LineWidth(0.2)
            GL.LineWidth(5)
            GL.Begin(BeginMode.Lines)
            GL.Color3(1.0, 1.0, 1.0)
            For i = 0 To PltParts.Item.Count - 1
                If PltParts.Layer(PltParts.Item(i).LayerNo - 1).Dispflag = True Then
                    ' Each triangle emits its three edges as separate pairs (0-1, 1-2, 2-0), so an
                    ' edge shared by two triangles is drawn twice.
                    For j = 0 To PltParts.Item(i).face_p.Count / 3 - 1
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 0))
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 1))
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 1))
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 2))
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 2))
                        GL.Vertex3(PltParts.Item(i).face_p(j * 3 + 0))
                    Next
                End If
            Next
            GL.End()
            GL.Enable(EnableCap.Lighting)
        End If

        ' Draws unlit world axes from the origin, 3 units long: red for X, green for Y and blue
        ' for Z.
        GL.Disable(EnableCap.Lighting)
        GL.LineWidth(10)
        GL.Begin(BeginMode.Lines)
        GL.Color3(1.0, 0.0, 0.0)
        GL.Vertex3(0, 0, 0)
        GL.Vertex3(3, 0, 0)
        GL.Color3(0.0, 1.0, 0.0)
        GL.Vertex3(0, 0, 0)
        GL.Vertex3(0, 3, 0)
        GL.Color3(0.0, 0.0, 1.0)
        GL.Vertex3(0, 0, 0)
        GL.Vertex3(0, 0, 3)
        GL.End()
        GL.Enable(EnableCap.Lighting)

        ' A marker is drawn only when both the point index and its owning part index are set; the
        ' right-click reset in MouseDown sets both back to -1.
        If SelPntIdx >= 0 And SelPntIdxParts >= 0 Then
            'マウスカーソル位置での3次元位置を求める
            Dim mv_matrix(15) As Double
            Dim prj_matrix(15) As Double
            Dim viewport(3) As Integer
            ' The live viewport, modelview and projection matrices are read back so the selected
            ' vertex can be projected into window space.
            GL.GetInteger(GetPName.Viewport, viewport)
            GL.GetDouble(GetPName.ModelviewMatrix, mv_matrix)
            GL.GetDouble(GetPName.ProjectionMatrix, prj_matrix)

            Dim clst(2) As Double
            ' clst receives the projected position, and its first two entries are then used as the
            ' marker's screen x and y.
            OpenTK_GluProject(PltParts.Item(SelPntIdxParts).face_p(SelPntIdx).X,
                              PltParts.Item(SelPntIdxParts).face_p(SelPntIdx).Y,
                              PltParts.Item(SelPntIdxParts).face_p(SelPntIdx).Z,
                              mv_matrix, prj_matrix, viewport, clst)

            ' Both stacks are pushed and replaced with a pixel-space orthographic projection whose
            ' y axis runs downward (top 0, bottom Height), so the marker is sized in pixels; the
            ' pops below restore the 3D camera.
            GL.MatrixMode(MatrixMode.Projection)
            GL.PushMatrix()

            GL.LoadIdentity()
            GL.Ortho(0, GlControl1.Width, GlControl1.Height, 0, -1, 1)
            GL.MatrixMode(MatrixMode.Modelview)
            GL.PushMatrix()
            GL.LoadIdentity()

            ' With the depth test off, the marker is never hidden behind model geometry.
            GL.Disable(EnableCap.DepthTest)
            GL.Disable(EnableCap.Lighting)
            GL.Color3(1.0, 1.0, 0.0)

            'ピック点の描画
            DrawPickPointScreen(clst(0), clst(1), 4)

            GL.Enable(EnableCap.Lighting)
            GL.Enable(EnableCap.DepthTest)

            ' Each stack is popped in its own matrix mode to undo the matching push above.
            GL.MatrixMode(MatrixMode.Modelview)
            GL.PopMatrix()
            GL.MatrixMode(MatrixMode.Projection)
            GL.PopMatrix()

        End If

        ' All drawing goes to the back buffer, so nothing becomes visible until this swap.
        GlControl1.SwapBuffers()

    End Sub

    Private Sub GlControl1_Resize(sender As Object, e As EventArgs) Handles GlControl1.Resize
        GlControl1.MakeCurrent() 'コンテキストを有効にする
        ' The viewport is matched to the new control size before SetProjectionTransform rebuilds
        ' the projection.
        GL.Viewport(0, 0, GlControl1.Width, GlControl1.Height)
        SetProjectionTransform(0)
    End Sub

    Private Sub GlControl1_MouseDown(sender As Object, e As MouseEventArgs) Handles GlControl1.MouseDown
        ' A left press stores the rotate anchor and sets state 0; a right press stores the pan
        ' anchor and sets state 1. In picking states (10 or more), a left click picks, and a right
        ' click cancels by setting state -1 and clearing all three selection indices.
        If MouseState < 10 Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                rotateStart.X = e.X
                rotateStart.Y = e.Y
                MouseState = 0

            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                panStart.X = e.X
                panStart.Y = e.Y
                MouseState = 1
            End If
        Else
            If e.Button = Windows.Forms.MouseButtons.Left Then
                PltParts_Picking(e)
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                MouseState = -1
                SelPartsIdx = -1
                SelPntIdx = -1
                SelPntIdxParts = -1
                GlControl1.Refresh()
            End If

        End If
    End Sub

    Private Sub GlControl1_MouseMove(sender As Object, e As MouseEventArgs) Handles GlControl1.MouseMove
        ' Rotation is incremental: a drag across the full control width changes theta by 2π times
        ' rotateSpeed. For example, with width 800 and rotateSpeed 1, a 100 px drag subtracts π/4.
        If MouseState = 0 And e.Button = Windows.Forms.MouseButtons.Left Then
            rotateEnd.X = e.X
            rotateEnd.Y = e.Y
            rotateDelta = Vector2.Subtract(rotateEnd, rotateStart)
            thetaDelta -= 2 * Math.PI * rotateDelta.X / GlControl1.Width * rotateSpeed
            phiDelta -= 2 * Math.PI * rotateDelta.Y / GlControl1.Height * rotateSpeed

            ' Moving the anchor to the current point makes the next event measure only new motion,
            ' so the angles do not accumulate the whole drag again.
            rotateStart.X = rotateEnd.X
            rotateStart.Y = rotateEnd.Y

            Call OpenTK_UpdateCameraPosition()
            GlControl1.Refresh()
        ElseIf MouseState = 1 And e.Button = Windows.Forms.MouseButtons.Right Then
            panEnd.X = e.X
            panEnd.Y = e.Y
            panDelta = Vector2.Subtract(panEnd, panStart)

            Call OpenTK_Pan(panDelta)

            panStart.X = panEnd.X
            panStart.Y = panEnd.Y

            Call OpenTK_UpdateCameraPosition()
            GlControl1.Refresh()
        End If
    End Sub

    Private Sub GlControl1_MouseUp(sender As Object, e As MouseEventArgs) Handles GlControl1.MouseUp
        ' Any state up to 10 returns to -1 on release, which ends a drag; higher states such as
        ' Pasting (11) stay set across clicks.
        If MouseState <= 10 Then
            MouseState = -1
        End If
    End Sub

    Private Sub GlControl1_MouseWheel(sender As Object, e As MouseEventArgs) Handles GlControl1.MouseWheel
        ' A positive delta calls DollyOut and any other delta, including zero, calls DollyIn, both
        ' with factor 0.95.
        If e.Delta > 0 Then
            Call OpenTK_DollyOut(0.95)
        Else
            Call OpenTK_DollyIn(0.95)
        End If

        Call OpenTK_UpdateCameraPosition()

        ' The projection matrix is recomputed after the camera move only when cameraType is 1.
        If cameraType = 1 Then OpenTK_updateProjectionMatrix()
        GlControl1.Refresh()
    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so NewValue carries the new state. e.Index
    ''' is used directly as the Layer index, so the list order must match Layer.
    ''' </summary>
    Private Sub CheckedListBox1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck
        If CheckedListBox1.GetItemChecked(e.Index) = True Then
            PltParts.Layer(e.Index).Dispflag = e.NewValue
        Else
            PltParts.Layer(e.Index).Dispflag = e.NewValue
        End If
        GlControl1.Refresh()
    End Sub

    Private Sub GlControl2_Load(sender As Object, e As EventArgs) Handles GlControl2.Load
        GlControl2.MakeCurrent() 'コンテキストを有効にする

        ' The view-cube context is configured once here: depth test, back-face culling, six face
        ' textures, camera placement, projection and one light.
        GL.Enable(EnableCap.DepthTest)
        GL.Enable(EnableCap.CullFace)
        GL.CullFace(CullFaceMode.Back)

        ' Textures are created in the fixed order Front, Right, Left, Back, Top, Bottom.
        CreateTexture(My.Resources.Front)
        CreateTexture(My.Resources.Right)
        CreateTexture(My.Resources.Left)
        CreateTexture(My.Resources.Back)
        CreateTexture(My.Resources.Top)
        CreateTexture(My.Resources.Bottom)

        ViewCubeTargetPos = New Vector3d(0, 0, 0)
        ' The camera sits on the diagonal at a horizontal distance of 5√2 ≈ 7.07, with height
        ' 7.07·tan15° ≈ 1.89, so it looks down at the origin at 15 degrees.
        ViewCubeCameraPos = New Vector3d(-5, -5, 5 * Math.Sqrt(2) * Math.Tan(15 * Math.PI / 180))

        ViewCube_SetProjectionTransform(0)

        GL.Enable(EnableCap.Lighting)

        ' A fourth component of 0 makes Light0 a directional light along (0, 2, 10) rather than a
        ' point source.
        Dim light_position As Single() = New Single() {0.0F, 2.0F, 10.0F, 0.0F}
        GL.Light(LightName.Light0, LightParameter.Position, light_position)

        GL.Enable(EnableCap.Light0)

    End Sub

    Private Sub GlControl2_Paint(sender As Object, e As PaintEventArgs) Handles GlControl2.Paint
        GlControl2.MakeCurrent() 'コンテキストを有効にする

        ' Clear the buffer
        GL.Clear(ClearBufferMask.ColorBufferBit)
        ' Paint draws the cube with mode 0, whereas MouseMove redraws it with mode 1 for the
        ' picking pass.
        GL.Clear(ClearBufferMask.DepthBufferBit)

        ' Setup transformations
        ViewCube_SetModelViewTransform()

        '・・・・3D描画処理
        ViewCube_DrawTex(0)

        GlControl2.SwapBuffers()
    End Sub

    Private Sub GlControl2_MouseClick(sender As Object, e As MouseEventArgs) Handles GlControl2.MouseClick
        GlControl2.MakeCurrent()
        ' The id is set by the last MouseMove pick, so a click acts only when the cursor was over
        ' a part. Both cameras move to that part, and the id is cleared so that a second click
        ' without movement does nothing.
        If ViewCube_SelectedPartId > 0 Then
            Call CameraPos_Change(ViewCube_SelectedPartId)
            GlControl1.Refresh()

            Call ViewCube_CameraPos_Change(ViewCube_SelectedPartId)
            ViewCube_SelectedPartId = 0
            GlControl2.Refresh()
        End If

    End Sub

    Private Sub GlControl2_MouseMove(sender As Object, e As MouseEventArgs) Handles GlControl2.MouseMove
        ' Negative coordinates, reported when the cursor is left of or above the control, are
        ' ignored.
        If e.X < 0 Or e.Y < 0 Then Exit Sub
        GlControl2.MakeCurrent()

        Dim viewport(3) As Integer
        GL.GetInteger(GetPName.Viewport, viewport)
        Dim screen_width As Integer = viewport(2)
        Dim screen_height As Integer = viewport(3)

        ' &H1000 is 4096; because VB array bounds are inclusive, sel_buffer gets 4097 elements.
        Dim CAPACITY As Integer = &H1000

        ' Create a array with selection buffer
        Dim sel_buffer(CAPACITY) As UInteger

        ' Call pre-pick method
        ViewCube_PickPre(CAPACITY, sel_buffer, e.X, e.Y, 5, 5)

        'ピック用の描画を行う
        ViewCube_DrawTex(1)

        ' Call post-pick method
        ViewCube_SelectedPartId = ViewCube_PickPost(sel_buffer, e.X, e.Y)

        ' The picked id is kept in ViewCube_SelectedPartId for the click handler, and the control
        ' is repainted after the picking pass.
        GlControl2.Refresh()

    End Sub


End Class

Public Class RCGlobalValue

End Class

End Namespace
