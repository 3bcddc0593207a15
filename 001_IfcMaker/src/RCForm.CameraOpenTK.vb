' Camera, picking, lighting and texture helpers for the form's two OpenGL controls: GlControl1
' shows the model and GlControl2 the view cube. Picking unprojects the cursor at depth 0 and depth
' 1 into two world points and hands that segment to PltParts. Pan and dolly calls only add into
' the shared fields pan, thetaDelta, phiDelta and drawScale; OpenTK_UpdateCameraPosition applies
' them to targetPos and cameraPos, mirrors the angles onto the view-cube camera, then resets them,
' so input handlers must run before that update. Each GL routine first makes its control's context
' current, because matrices are read from whichever context is current.
Imports OpenTK
Imports OpenTK.Graphics.OpenGL

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    '透視図設定情報(glControl1用)

    '視点キューブ用のカメラ情報

#Region "ビューボリューム関連プロシージャ"
    Private Sub PltParts_Picking(e As MouseEventArgs)
        ' Without this, GetInteger and GetDouble could return GlControl2's viewport and matrices,
        ' and the pick ray would be built in the view cube's space.
        GlControl1.MakeCurrent()


        Dim Clkx, Clky, Clkz As Double          'マウスの座標空間での位置
        Dim viewport(3) As Integer              'GL_VIEWPORTによる視点座標設定
        Dim mdmtx(15), pjmtx(15) As Double      'model,projection行列退避域
        Dim Div As Double

        'viewportと各基本行列を取得し，
        '視点座標変換／オブジェクト座標変換行列を求める.
        GL.GetInteger(GetPName.Viewport, viewport)
        ' GL fills these 16-element arrays in column-major order, so indices 12 to 14 hold the
        ' translation and 0, 5 and 10 the diagonal.
        GL.GetDouble(GetPName.ModelviewMatrix, mdmtx)
        GL.GetDouble(GetPName.ProjectionMatrix, pjmtx)

        'z軸方向クリップ位置をnear/far面の位置を求める.
        If cameraType = 1 Then
            Dim Rightc = -(1 + pjmtx(12)) / pjmtx(0)
            Dim Leftc = (1 - pjmtx(12)) / pjmtx(0)
            Dim Topc = -(1 + pjmtx(13)) / pjmtx(5)
            Dim Bottomc = (1 - pjmtx(13)) / pjmtx(5)
            Dim Farc = (pjmtx(14) + 1) / pjmtx(10)
            Dim Nearc = (pjmtx(14) - 1) / pjmtx(10)
        Else

            Dim FieldofView = Math.Atan(1 / pjmtx(5))
            Dim Aspect = pjmtx(5) / pjmtx(0)
            Dim NearWide = pjmtx(14) / (pjmtx(10) - 1)
            Dim FarWide = pjmtx(14) / (pjmtx(10) + 1)

            'この場合のクリック座標(z=0,z=1でのクリック領域は以下
            '   の様になる.
            '                          |
            '                          |Far
            ''        Click(pjmtx)----+----
            '                          |Near
            '                          |
            '                    view(mdmtx)
        End If
        Dim xAxisX = mdmtx(0) + mdmtx(12)
        Dim xAxisY = mdmtx(1) + mdmtx(13)
        Dim xAxisZ = mdmtx(2) + mdmtx(14)
        Dim yAxisX = mdmtx(4) + mdmtx(12)
        Dim yAxisY = mdmtx(5) + mdmtx(13)
        Dim yAxisZ = mdmtx(6) + mdmtx(14)
        Dim zAxisX = mdmtx(8) + mdmtx(12)
        Dim zAxisY = mdmtx(9) + mdmtx(13)
        Dim zAxisZ = mdmtx(10) + mdmtx(14)

        Div = 20 / pjmtx(5) / viewport(3)
        Div = 0.3


        'Search Select Object(Front Clip Point)
        OpenTK_GluUnProject(e.X, (viewport(3) - e.Y), 0, mdmtx, pjmtx, viewport, Clkx, Clky, Clkz) 'Mouse Coordinate
        ' Window depth 0 unprojects to the near-plane point under the cursor. Y is flipped because
        ' GL's window origin is bottom-left and the mouse origin is top-left: with a 600-pixel
        ' viewport, e.Y = 100 becomes winy = 500.
        Dim clkdp As Vector3d
        clkdp.X = Clkx
        clkdp.Y = Clky
        clkdp.Z = Clkz

        'Search Select Object(Far Clip Point)
        OpenTK_GluUnProject(e.X, (viewport(3) - e.Y), 1, mdmtx, pjmtx, viewport, Clkx, Clky, Clkz) 'Mouse Coordinate
        ' Depth 1 gives the far-plane point, so clkdp to clkdpDep is the whole ray through the
        ' cursor that the pick routines test against.
        Dim clkdpDep As Vector3d
        clkdpDep.X = Clkx
        clkdpDep.Y = Clky
        clkdpDep.Z = Clkz

        Dim defv As Double
        defv = (clkdp - clkdpDep).Length

        ' In pasting mode a whole part is picked and its index kept in SelPartsIdx. Otherwise a
        ' point is searched along the same ray with Div as the tolerance.
        If MouseState = glMouseState.Pasting Then
            SelPartsIdx = PltParts.PickParts(clkdp, clkdpDep)
        Else
            PltParts.PickPoint(clkdp, clkdpDep, Div, SelPntIdxParts, SelPntIdx)
        End If
        ' Forces a repaint so the new selection is drawn at once.
        GlControl1.Refresh()

    End Sub

#End Region

#Region "パースペクティブおよびカメラ関連プロシージャ"
    '視線方向を切り替えた場合のcamera位置を調整
    Private Sub OpenTK_UpdateCameraPosition()
        ' Orbits the camera around targetPos using spherical coordinates with Z up. theta is the
        ' azimuth in the XY plane measured from +X, and phi is the angle from +Z. After the
        ' pending deltas, dolly and pan are applied, the camera is rebuilt at radius from the
        ' moved target.
        GlControl1.MakeCurrent()


        Dim targetPos_to_eyePos As Vector3d
        targetPos_to_eyePos = Vector3d.Subtract(cameraPos, targetPos)

        Dim theta As Double = Math.Atan2(targetPos_to_eyePos.Y, targetPos_to_eyePos.X)
        ' Example: an offset of (0,0,5) gives phi = 0 (looking straight down), and (5,0,0) gives
        ' phi = π/2 and theta = 0.
        Dim phi As Double = Math.Atan2(Math.Sqrt(targetPos_to_eyePos.X * targetPos_to_eyePos.X + targetPos_to_eyePos.Y * targetPos_to_eyePos.Y), targetPos_to_eyePos.Z)

        theta += thetaDelta
        phi += phiDelta

        phi = Math.Max(minPolarAngle, Math.Min(maxPolarAngle, phi))
        ' The first clamp applies the user limits. The EPS clamp keeps phi away from 0 and π,
        ' where the fixed Z-up vector would be parallel to the view direction and a look-at would
        ' degenerate.
        phi = Math.Max(EPS, Math.Min(Math.PI - EPS, phi))

        ' drawScale below 1 pulls the camera in. Example: radius 10 after DollyIn(1.25) gives
        ' drawScale 0.8 and radius 8, which is then held inside minDistance..maxDistance.
        Dim radius As Double = targetPos_to_eyePos.Length() * drawScale
        radius = Math.Max(minDistance, Math.Min(maxDistance, radius))

        ' Panning moves the target, and cameraPos is rebuilt from the new target, so the camera
        ' translates by the same amount and the view direction is kept.
        targetPos = Vector3d.Add(targetPos, pan)

        targetPos_to_eyePos.X = radius * Math.Sin(phi) * Math.Cos(theta)
        targetPos_to_eyePos.Y = radius * Math.Sin(phi) * Math.Sin(theta)
        targetPos_to_eyePos.Z = radius * Math.Cos(phi)

        cameraPos = Vector3d.Add(targetPos, targetPos_to_eyePos)  '' = U

        cameraUpVec.X = 0
        cameraUpVec.Y = 0
        cameraUpVec.Z = 1

        '' ViewCube Camera Location
        ViewCube_UpdateCameraPosition(theta, phi)


        Dim m_from_to As Vector3d
        m_from_to = Vector3d.Subtract(cameraPos, targetPos)

        ' Resetting here makes each accumulated input count once; a second call with no new input
        ' reproduces the same camera, up to clamping.
        thetaDelta = 0
        phiDelta = 0
        drawScale = 1

        pan.X = 0
        pan.Y = 0
        pan.Z = 0

    End Sub

    ''' <summary>
    ''' Elements 0, 4 and 8 are the first row of the modelview rotation, which is the camera's right
    ''' axis in world coordinates. Negating it makes a positive distance shift the target left. The
    ''' offset only accumulates in pan until the next camera update.
    ''' </summary>
    Private Sub OpenTK_PanLeft(ByVal distance As Double)
        GlControl1.MakeCurrent()


        Dim panOffset As Vector3d
        Dim modmtx(15) As Double

        GL.GetDouble(GetPName.ModelviewMatrix, modmtx)
        panOffset.X = modmtx(0)
        panOffset.Y = modmtx(4)
        panOffset.Z = modmtx(8)

        panOffset = Vector3d.Multiply(panOffset, -distance)
        pan = Vector3d.Add(pan, panOffset)

    End Sub

    ''' <summary>
    ''' Elements 1, 5 and 9 are the second row, the camera's up axis in world coordinates, so a
    ''' positive distance shifts the target up.
    ''' </summary>
    Private Sub OpenTK_PanUp(ByVal distance As Double)
        GlControl1.MakeCurrent()


        Dim panOffset As Vector3d
        Dim mdmtx(15) As Double

        GL.GetDouble(GetPName.ModelviewMatrix, mdmtx)
        panOffset.X = mdmtx(1)
        panOffset.Y = mdmtx(5)
        panOffset.Z = mdmtx(9)
        panOffset = Vector3d.Multiply(panOffset, distance)
        pan = Vector3d.Add(pan, panOffset)

    End Sub

    '視点移動Delta(distance[x,y])を視線座標からグローバル座標系に変換しpan変数に加算
    Private Sub OpenTK_Pan(ByVal delta As Vector2)
        ' Converts a pixel drag into world distance at the target's depth, then forwards it to
        ' PanLeft and PanUp.
        GlControl1.MakeCurrent()


        Dim TanfovyLen As Double
        Dim targetPos_to_eyePos As Vector3d

        '' GL_PERSPECTIVE
        If (cameraType = glCameraType.Perspective) Then

            '視点から注視点までの距離を求める.
            targetPos_to_eyePos = Vector3d.Subtract(cameraPos, targetPos)

            'パン移動量を求める.
            TanfovyLen = targetPos_to_eyePos.Length()
            ' The visible half-height at the target's distance is distance·tan(fovy/2). Example:
            ' distance 10 and Fovy 90 give 10, so the full height of 20 spans GlControl1.Height.
            ' On a 500-pixel control a 50-pixel drag gives 2·50·10/500 = 2 units. Both axes use
            ' Height because the pixels are square.
            TanfovyLen *= Math.Tan(((Fovy / 2.0) * Math.PI / 180.0))

            'パン移動単位量を求める
            OpenTK_PanLeft(2 * delta.X * TanfovyLen / GlControl1.Height)
            OpenTK_PanUp(2 * delta.Y * TanfovyLen / GlControl1.Height)
        Else
            '' GL_ORTHO
            'orthoの6方向クリップ面を求める.
            Dim projmtx(15) As Double       'project行列退避

            ' Recovers the ortho clip planes from the projection matrix. Since element 0 is
            ' 2/(right−left), OrthoRight − OrthoLeft works out to 2/projmtx(0), and dividing by
            ' the control width gives world units per pixel.
            GL.GetDouble(GetPName.ProjectionMatrix, projmtx)
            OrthoLeft = -(1 + projmtx(12)) / projmtx(0)
            OrthoRight = (1 - projmtx(12)) / projmtx(0)
            OrthoBottom = -(1 + projmtx(13)) / projmtx(5)
            OrthoTop = (1 - projmtx(13)) / projmtx(5)
            OrthoNear = (projmtx(14) + 1) / projmtx(10)
            OrthoFar = (projmtx(14) - 1) / projmtx(10)
            OpenTK_PanLeft(delta.X * (OrthoRight - OrthoLeft) / GlControl1.Width)
            OpenTK_PanUp(delta.Y * (OrthoTop - OrthoBottom) / GlControl1.Height)
        End If
    End Sub

    ''' <summary>
    ''' Both dolly calls only compound drawScale, and it takes effect on the next camera update. Two
    ''' DollyIn(2) calls give 0.25, a quarter of the current radius.
    ''' </summary>
    Private Sub OpenTK_DollyIn(ByVal dollyScale As Double)
        drawScale /= dollyScale
    End Sub
    Private Sub OpenTK_DollyOut(ByVal dollyScale As Double)
        drawScale *= dollyScale
    End Sub

    ''' <summary>
    ''' Builds an orthographic projection whose height equals the eye-to-target distance and whose
    ''' width is that times the aspect ratio, so dollying also zooms the ortho view. The depth range
    ''' runs from −FarLength to distance + 2·FarLength. Matrix mode is left at Projection on return.
    ''' </summary>
    Private Sub OpenTK_updateProjectionMatrix()
        GlControl1.MakeCurrent()


        Dim targetPos_to_eyePos As Vector3d
        Dim distance, width As Double

        targetPos_to_eyePos = Vector3d.Subtract(cameraPos, targetPos)
        distance = targetPos_to_eyePos.Length()
        width = distance * (GlControl1.AspectRatio)

        GL.MatrixMode(MatrixMode.Projection)

        Dim orthoMat As Matrix4d = Matrix4d.CreateOrthographic(width, distance, -FarLength, targetPos_to_eyePos.Length() + FarLength * 2)
        GL.LoadIdentity()
        GL.LoadMatrix(orthoMat)

    End Sub

    Private Sub OpenTK_updateLightPosition()
        GlControl1.MakeCurrent()


        Dim tr As Quaterniond
        Dim mdmtx(15) As Double
        Dim v As Vector3d  'Y座標軸

        GL.GetDouble(GetPName.ModelviewMatrix, mdmtx)

        ' GL_POSITIONED_LIGHT
        v.X = mdmtx(1)
        v.Y = mdmtx(5)
        v.Z = mdmtx(9)
        ' v is the camera's up axis (the second modelview row). Light 0 starts from the eye
        ' direction swung −45° about it.
        tr = Quaterniond.FromAxisAngle(v, -Math.PI / 4)

        Dim p0 As Vector3d
        p0 = Vector3d.Transform((cameraPos - targetPos), tr) + targetPos

        Dim v0 As Vector3d
        v0 = p0 - targetPos
        v0 = Vector3d.Normalize(v0)
        Dim v1 As Vector3d
        v1.X = mdmtx(1)
        v1.Y = mdmtx(5)
        v1.Z = mdmtx(9)

        ' Crossing up with the swung direction gives an axis perpendicular to both. Turning about
        ' it tilts the direction up or down by 45°.
        v1 = Vector3d.Cross(v1, v0)
        Dim tr0 As Quaterniond
        tr0 = Quaterniond.FromAxisAngle(v1, -Math.PI / 4)

        Dim light0 As Vector3d
        light0 = Vector3d.Transform((p0 - targetPos), tr0)

        lightPos0(0) = light0.X
        lightPos0(1) = light0.Y
        lightPos0(2) = light0.Z
        ' w = 0 marks lightPos0 as a directional light in OpenGL's position convention. The values
        ' are only stored here and not sent to GL.
        lightPos0(3) = 0

        ' GL_AMBIENT
        v.X = mdmtx(1)
        v.Y = mdmtx(5)
        v.Z = mdmtx(9)
        ' Light 1 swings +45° about the up axis instead, so it sits on the opposite side of the
        ' view from light 0.
        tr = Quaterniond.FromAxisAngle(v, Math.PI / 4)

        Dim p1 As Vector3d
        p1 = Vector3d.Transform((cameraPos - targetPos), tr) + targetPos

        v1 = p1 - targetPos
        v1 = Vector3d.Normalize(v1)
        Dim v2 As Vector3d
        v2.X = mdmtx(1)
        v2.Y = mdmtx(5)
        v2.Z = mdmtx(9)

        v2 = Vector3d.Cross(v2, v1)
        Dim tr1 As Quaterniond
        tr1 = Quaterniond.FromAxisAngle(v2, -Math.PI / 4)

        Dim light1 As Vector3d
        light1 = Vector3d.Transform((p1 - targetPos), tr1)

        lightPos1(0) = light1.X
        lightPos1(1) = light1.Y
        lightPos1(2) = light1.Z
        lightPos1(3) = 0
    End Sub
    ''' <summary>
    ''' Projects an object point to window coordinates: modelview, then projection, then the
    ''' perspective divide, then NDC [−1,1] mapped to viewport pixels and depth [0,1]. Returns 0 and
    ''' leaves winp untouched when clip w is near zero, meaning the point lies in the eye plane.
    ''' </summary>
    Private Function OpenTK_GluProject(objx As Double, objy As Double, objz As Double, modelview() As Double, projection() As Double, viewport() As Integer, ByRef winp() As Double) As Integer
        Dim [in](7) As Double
        Dim [out](7) As Double

        ' Column-major indexing: row r, column c is element c·4 + r.
        [in](0) = modelview(0) * objx + modelview(4) * objy + modelview(8) * objz + modelview(12)
        [in](1) = modelview(1) * objx + modelview(5) * objy + modelview(9) * objz + modelview(13)
        [in](2) = modelview(2) * objx + modelview(6) * objy + modelview(10) * objz + modelview(14)
        [in](3) = modelview(3) * objx + modelview(7) * objy + modelview(11) * objz + modelview(15)

        [out](0) = projection(0) * [in](0) + projection(4) * [in](1) + projection(8) * [in](2) + projection(12) * [in](3)
        [out](1) = projection(1) * [in](0) + projection(5) * [in](1) + projection(9) * [in](2) + projection(13) * [in](3)
        [out](2) = projection(2) * [in](0) + projection(6) * [in](1) + projection(10) * [in](2) + projection(14) * [in](3)
        [out](3) = projection(3) * [in](0) + projection(7) * [in](1) + projection(11) * [in](2) + projection(15) * [in](3)


        If (Math.Abs([out](3)) < 0.00001) Then
            Return 0
        End If

        [out](3) = 1.0 / [out](3)
        [out](0) *= [out](3)
        [out](1) *= [out](3)
        [out](2) *= [out](3)

        ' Example: NDC x = 0 in an 800-pixel viewport starting at 0 maps to 400.
        winp(0) = (([out](0) + 1) * 0.5) * viewport(2) + viewport(0)
        winp(1) = (([out](1) + 1) * 0.5) * viewport(3) + viewport(1)
        winp(2) = ([out](2) + 1) * 0.5
        ' Flips Y so the result is in top-left window coordinates, like mouse positions.
        winp(1) = viewport(3) - winp(1)

        Return 1
    End Function

    ''' <summary>
    ''' Inverse of the projection above. The outputs are zeroed first, so a return of 0 leaves the
    ''' origin in them.
    ''' </summary>
    Private Function OpenTK_GluUnProject(winx As Double, winy As Double, winz As Double, modelview() As Double, projection() As Double, viewport() As Integer, ByRef objectX As Double, ByRef objectY As Double, ByRef objectZ As Double) As Integer
        objectX = 0
        objectY = 0
        objectZ = 0

        ' The Matrix4d constructor takes its values row by row, so reading the GL arrays by column
        ' index transposes them into mathematical rows. M11..M14 then form the first row, as the
        ' vector multiply below expects. Mult(pMat, mvMat) is projection × modelview.
        Dim pMat As New Matrix4d(projection(0), projection(4), projection(8), projection(12), projection(1), projection(5), projection(9), projection(13), projection(2), projection(6), projection(10), projection(14), projection(3), projection(7), projection(11), projection(15))
        Dim mvMat As New Matrix4d(modelview(0), modelview(4), modelview(8), modelview(12), modelview(1), modelview(5), modelview(9), modelview(13), modelview(2), modelview(6), modelview(10), modelview(14), modelview(3), modelview(7), modelview(11), modelview(15))
        Dim m As Matrix4d = Matrix4d.Mult(pMat, mvMat)

        Dim matInv As Matrix4d = Matrix4d.Invert(m)

        Dim vin As New Vector4d
        Dim vout As Vector4d
        ' Window coordinates map back to NDC. Example: winx 400 in an 800-wide viewport gives 0,
        ' and winz 0 or 1 gives −1 (near) or +1 (far).
        vin.X = 2.0 * (winx - viewport(0)) / viewport(2) - 1.0
        vin.Y = 2.0 * (winy - viewport(1)) / viewport(3) - 1.0
        vin.Z = 2.0 * winz - 1.0
        vin.W = 1.0

        OpenTK_MultiplyMatrix4x4ByVector4(vout, matInv, vin)
        ' A w near zero means the point cannot be dehomogenised, so the function fails with zero
        ' outputs.
        If (Math.Abs(vout.W) < 0.00001) Then
            Return 0
        End If


        vout.W = 1.0 / vout.W
        objectX = vout.X * vout.W
        objectY = vout.Y * vout.W
        objectZ = vout.Z * vout.W

        Return 1

    End Function

#Region "Matrix Operation"
    ''' <summary>
    ''' Multiplies the matrix by a column vector, taking each M row as a row of the product.
    ''' </summary>
    Private Sub OpenTK_MultiplyMatrix4x4ByVector4(ByRef resultvector As OpenTK.Vector4d, ByVal matrix As OpenTK.Matrix4d, ByVal pvector As OpenTK.Vector4d)
        resultvector.X = matrix.M11 * pvector.X + matrix.M12 * pvector.Y + matrix.M13 * pvector.Z + matrix.M14 * pvector.W
        resultvector.Y = matrix.M21 * pvector.X + matrix.M22 * pvector.Y + matrix.M23 * pvector.Z + matrix.M24 * pvector.W
        resultvector.Z = matrix.M31 * pvector.X + matrix.M32 * pvector.Y + matrix.M33 * pvector.Z + matrix.M34 * pvector.W
        resultvector.W = matrix.M41 * pvector.X + matrix.M42 * pvector.Y + matrix.M43 * pvector.Z + matrix.M44 * pvector.W

    End Sub

#End Region

#End Region

#Region "GL_TEXTURE"
    Private Sub CreateTexture(ByVal bmp As System.Drawing.Bitmap)
        ' Creates the texture in GlControl2's context, so it belongs to the view cube's context.
        ' Its handle is recorded in Textures, and it is left bound.
        GlControl2.MakeCurrent()
        GL.Enable(EnableCap.Texture2D)

        Dim handle As Integer
        GL.GenTextures(1, handle)

        Textures.Add(handle)

        'テクスチャをバインドする
        GL.BindTexture(TextureTarget.Texture2D, handle)

        'BitmapDataオブジェクトを作成 pixelformat.Format24bppRgb
        'データの大きさは幅と高さをかけたもの
        Dim ImgData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), System.Drawing.Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        'テクスチャの割り当て
        GL.TexImage2D(TextureTarget.Texture2D, 0, PixelInternalFormat.Rgb, ImgData.Width, ImgData.Height, 0, PixelFormat.Bgr, PixelType.UnsignedByte, ImgData.Scan0)

        'ビットマップロック解除
        bmp.UnlockBits(ImgData)

        ' Mipmaps are built from the level-0 image just uploaded, so this must come after
        ' TexImage2D.
        GL.GenerateMipmap(GenerateMipmapTarget.Texture2D)

    End Sub
#End Region

    '----------------------------
    '2. ViewCube Camera Function
    '----------------------------
    Private Sub ViewCube_UpdateCameraPosition(ByVal ViewCube_tht As Double, ByVal ViewCube_phi As Double)
        ' Keeps the cube camera's own distance to its target but puts it at the main camera's
        ' theta and phi, so the cube turns with the model view. It then repaints GlControl2.
        GlControl2.MakeCurrent()

        Dim vcTargetPos_Cam As Vector3d

        vcTargetPos_Cam = Vector3d.Subtract(ViewCubeCameraPos, ViewCubeTargetPos)
        Dim radius As Double = vcTargetPos_Cam.Length()

        vcTargetPos_Cam.X = radius * Math.Sin(ViewCube_phi) * Math.Cos(ViewCube_tht)
        vcTargetPos_Cam.Y = radius * Math.Sin(ViewCube_phi) * Math.Sin(ViewCube_tht)
        vcTargetPos_Cam.Z = radius * Math.Cos(ViewCube_phi)

        ViewCubeCameraPos = Vector3d.Add(ViewCubeTargetPos, vcTargetPos_Cam)
        GlControl2.Refresh()

    End Sub

End Class
End Namespace
