' Draws a clickable navigation cube into a second OpenGL control. The cube is split into 26
' separately identified regions: six textured face centres, twelve edge strips and eight corner
' pieces, which together cover the whole surface of a cube with half-side 3.0. One routine serves
' both the visible pass and the picking pass. With selectsw = 1, each region's ID is loaded onto
' the GL selection name stack before its geometry. With selectsw = 0, the region whose ID equals
' ViewCube_SelectedPartId gets a red diffuse material and the rest stay white. Projection,
' modelview and GL render mode are not set here, so they must already be in place, and Textures
' must hold at least six handles.
Imports OpenTK
Imports OpenTK.Graphics.OpenGL

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emits every region in one fixed sequence, each as: choose ID, optionally load it as a pick
    ''' name, pick its diffuse colour, then draw quads. selectsw = 1 is the picking pass and
    ''' selectsw = 0 the visible pass. Any other value neither loads names nor highlights, so the
    ''' cube is drawn all white.
    ''' </summary>
    Private Sub ViewCube_DrawTex(selectsw As Integer)
        ' All following GL calls go to GlControl2's context; without this the cube would be drawn
        ' into whichever context was made current last.
        GlControl2.MakeCurrent()
        ' Ambient is set once for the whole cube, and only the diffuse colour changes per region.
        ' A highlighted region is therefore red diffuse on a white ambient.
        GL.Material(MaterialFace.Front, MaterialParameter.Ambient, Color.White)
        ' Gives the name stack one entry, so each later LoadName has a top entry to replace.
        ' Name-stack calls only take effect in GL_SELECT render mode, so they cost nothing in the
        ' visible pass. This entry is not popped before the method returns.
        GL.PushName(1)
        ' This starting value is overwritten before its first use.
        Dim partid As Integer = 1
        Dim selectColor As Color = Color.Red
        ' len1 = 1.8 is the half-width of each face's centre square and len2 = 3.0 is the cube's
        ' half-side. The 1.2-wide band between them belongs to edges and corners. Area check: 6
        ' centres of 3.6×3.6 (77.76), 12 edges of two 3.6×1.2 strips (103.68) and 8 corners of
        ' three 1.2×1.2 squares (34.56) sum to 216, which is 6 faces of 6×6.
        Dim len1 = 1.8
        Dim len2 = 3.0
        ' Centre of the -X face. The 26 IDs used below are all distinct (faces 5, 17, 19, 21, 23,
        ' 37; edges 9, 11, 13, 15, 18, 20, 22, 24, 25, 27, 29, 31; corners 10, 12, 14, 16, 26, 28,
        ' 30, 32). They must stay distinct for a pick to tell regions apart.
        partid = 21
        ' LoadName replaces the stack top, so in selection mode any hit on geometry drawn until
        ' the next LoadName is reported with this ID.
        If selectsw = 1 Then GL.LoadName(partid)

        ' VB's And evaluates both sides; the highlight only happens in the visible pass. In the
        ' picking pass the else branch sets white, which has no effect on hit records. Example:
        ' ViewCube_SelectedPartId = 21 turns this -X centre red and leaves the other 25 regions
        ' white.
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        ' Face textures are assigned by index: 0 to -X, 1 to -Y, 2 to +Y, 3 to +X, 4 to +Z and 5
        ' to -Z.
        GL.BindTexture(TextureTarget.Texture2D, Textures(0))
        GL.Begin(BeginMode.Quads)
        ' A normal set before Begin's vertices stays current for all four of them, giving the quad
        ' flat lighting.
        GL.Normal3(-Vector3.UnitX)
        ' Each face centre sits on its plane at ±3.0 and spans ±1.8 in the other two axes. Texture
        ' coordinates (0,1), (1,1), (1,0), (0,0) stretch the whole image over the 3.6×3.6 square.
        GL.TexCoord2(0, 1) : GL.Vertex3(-len2, len1, -len1)
        GL.TexCoord2(1, 1) : GL.Vertex3(-len2, -len1, -len1)
        GL.TexCoord2(1, 0) : GL.Vertex3(-len2, -len1, len1)
        GL.TexCoord2(0, 0) : GL.Vertex3(-len2, len1, len1)
        GL.End()

        ' Centre of the -Y face, on the plane y = -3.0.
        partid = 23
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.BindTexture(TextureTarget.Texture2D, Textures(1))
        GL.Begin(BeginMode.Quads)
        GL.Normal3(-Vector3.UnitY)
        GL.TexCoord2(0, 1) : GL.Vertex3(-len1, -len2, -len1)
        GL.TexCoord2(1, 1) : GL.Vertex3(len1, -len2, -len1)
        GL.TexCoord2(1, 0) : GL.Vertex3(len1, -len2, len1)
        GL.TexCoord2(0, 0) : GL.Vertex3(-len1, -len2, len1)
        GL.End()

        ' Centre of the +Y face, on the plane y = 3.0.
        partid = 19
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.BindTexture(TextureTarget.Texture2D, Textures(2))
        GL.Begin(BeginMode.Quads)
        GL.Normal3(Vector3.UnitY)
        GL.TexCoord2(0, 1) : GL.Vertex3(len1, len2, -len1)
        GL.TexCoord2(1, 1) : GL.Vertex3(-len1, len2, -len1)
        GL.TexCoord2(1, 0) : GL.Vertex3(-len1, len2, len1)
        GL.TexCoord2(0, 0) : GL.Vertex3(len1, len2, len1)
        GL.End()

        ' Centre of the +X face, on the plane x = 3.0.
        partid = 17
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.BindTexture(TextureTarget.Texture2D, Textures(3))
        GL.Begin(BeginMode.Quads)
        GL.Normal3(Vector3.UnitX)
        GL.TexCoord2(0, 1) : GL.Vertex3(len2, -len1, -len1)
        GL.TexCoord2(1, 1) : GL.Vertex3(len2, len1, -len1)
        GL.TexCoord2(1, 0) : GL.Vertex3(len2, len1, len1)
        GL.TexCoord2(0, 0) : GL.Vertex3(len2, -len1, len1)
        GL.End()

        ' Centre of the +Z face, on the plane z = 3.0.
        partid = 5
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.BindTexture(TextureTarget.Texture2D, Textures(4))
        GL.Begin(BeginMode.Quads)
        GL.Normal3(Vector3.UnitZ)
        GL.TexCoord2(0, 1) : GL.Vertex3(-len1, len1, len2)
        GL.TexCoord2(1, 1) : GL.Vertex3(-len1, -len1, len2)
        GL.TexCoord2(1, 0) : GL.Vertex3(len1, -len1, len2)
        GL.TexCoord2(0, 0) : GL.Vertex3(len1, len1, len2)
        GL.End()

        ' Centre of the -Z face, on the plane z = -3.0.
        partid = 37
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.BindTexture(TextureTarget.Texture2D, Textures(5))
        GL.Begin(BeginMode.Quads)
        GL.Normal3(-Vector3.UnitZ)
        GL.TexCoord2(0, 1) : GL.Vertex3(-len1, -len1, -len2)
        GL.TexCoord2(1, 1) : GL.Vertex3(-len1, len1, -len2)
        GL.TexCoord2(1, 0) : GL.Vertex3(len1, len1, -len2)
        GL.TexCoord2(0, 0) : GL.Vertex3(len1, -len1, -len2)
        GL.End()
        ' Unbinds so that edges and corners draw without texture. Otherwise, if texturing is
        ' enabled, they would sample Textures(5) at the last coordinate set, (0,0).
        GL.BindTexture(TextureTarget.Texture2D, 0)

        ' Edges start here. Edge 22 joins the -X and -Y faces and runs along z from -1.8 to 1.8.
        ' It is made of two 1.2×3.6 strips lying on the cube's outer planes, not a bevel.
        partid = 22
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        ' Strip on plane x = -3.0, covering y from -3.0 to -1.8.
        GL.Normal3(New Vector3(-1, 0, 0))
        GL.Vertex3(-len2, -len1, -len1)
        GL.Vertex3(-len2, -len2, -len1)
        GL.Vertex3(-len2, -len2, len1)
        GL.Vertex3(-len2, -len1, len1)

        ' Strip on plane y = -3.0, covering x from -3.0 to -1.8. A new normal inside the same
        ' Begin/End applies to the vertices that follow it.
        GL.Normal3(New Vector3(0, -1, 0))
        GL.Vertex3(-len2, -len2, -len1)
        GL.Vertex3(-len1, -len2, -len1)
        GL.Vertex3(-len1, -len2, len1)
        GL.Vertex3(-len2, -len2, len1)
        GL.End()

        ' Edge 20 joins the -X and +Y faces, along z.
        partid = 20
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        ' Vector3d normals give the same directions as the Vector3 ones above; only the overload's
        ' precision differs.
        GL.Normal3(New Vector3d(0, 1, 0))
        GL.Vertex3(-len1, len2, -len1)
        GL.Vertex3(-len2, len2, -len1)
        GL.Vertex3(-len2, len2, len1)
        GL.Vertex3(-len1, len2, len1)
        GL.Normal3(New Vector3d(-1, 0, 0))
        GL.Vertex3(-len2, len2, -len1)
        GL.Vertex3(-len2, len1, -len1)
        GL.Vertex3(-len2, len1, len1)
        GL.Vertex3(-len2, len2, len1)
        GL.End()

        ' Edge 24 joins the +X and -Y faces, along z.
        partid = 24
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(0, -1, 0))
        GL.Vertex3(len1, -len2, -len1)
        GL.Vertex3(len2, -len2, -len1)
        GL.Vertex3(len2, -len2, len1)
        GL.Vertex3(len1, -len2, len1)
        GL.Normal3(New Vector3d(1, 0, 0))
        GL.Vertex3(len2, -len2, -len1)
        GL.Vertex3(len2, -len1, -len1)
        GL.Vertex3(len2, -len1, len1)
        GL.Vertex3(len2, -len2, len1)
        GL.End()

        ' Edge 18 joins the +X and +Y faces, along z.
        partid = 18
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(1, 0, 0))
        GL.Vertex3(len2, len1, -len1)
        GL.Vertex3(len2, len2, -len1)
        GL.Vertex3(len2, len2, len1)
        GL.Vertex3(len2, len1, len1)
        GL.Normal3(New Vector3d(0, 1, 0))
        GL.Vertex3(len2, len2, -len1)
        GL.Vertex3(len1, len2, -len1)
        GL.Vertex3(len1, len2, len1)
        GL.Vertex3(len2, len2, len1)
        GL.End()

        ' Edge 13 joins -X and +Z and runs along y. It is a strip on x = -3.0 for z from 1.8 to
        ' 3.0, plus a strip on z = 3.0 for x from -3.0 to -1.8.
        partid = 13
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(-1, 0, 0))
        GL.Vertex3(-len2, len1, len1)
        GL.Vertex3(-len2, -len1, len1)
        GL.Vertex3(-len2, -len1, len2)
        GL.Vertex3(-len2, len1, len2)
        GL.Normal3(New Vector3d(0, 0, 1))
        GL.Vertex3(-len2, len1, len2)
        GL.Vertex3(-len2, -len1, len2)
        GL.Vertex3(-len1, -len1, len2)
        GL.Vertex3(-len1, len1, len2)
        GL.End()

        ' Edge 15 joins -Y and +Z and runs along x.
        partid = 15
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(0, -1, 0))
        GL.Vertex3(-len1, -len2, len1)
        GL.Vertex3(len1, -len2, len1)
        GL.Vertex3(len1, -len2, len2)
        GL.Vertex3(-len1, -len2, len2)
        GL.Normal3(New Vector3d(0, 0, 1))
        GL.Vertex3(-len1, -len2, len2)
        GL.Vertex3(len1, -len2, len2)
        GL.Vertex3(len1, -len1, len2)
        GL.Vertex3(-len1, -len1, len2)
        GL.End()

        ' Edge 11 joins +Y and +Z and runs along x.
        partid = 11
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(0, 1, 0))
        GL.Vertex3(len1, len2, len1)
        GL.Vertex3(-len1, len2, len1)
        GL.Vertex3(-len1, len2, len2)
        GL.Vertex3(len1, len2, len2)
        GL.Normal3(New Vector3d(0, 0, 1))
        GL.Vertex3(len1, len2, len2)
        GL.Vertex3(-len1, len2, len2)
        GL.Vertex3(-len1, len1, len2)
        GL.Vertex3(len1, len1, len2)
        GL.End()

        ' Edge 9 joins +X and +Z and runs along y.
        partid = 9
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(1, 0, 0))
        GL.Vertex3(len2, -len1, len1)
        GL.Vertex3(len2, len1, len1)
        GL.Vertex3(len2, len1, len2)
        GL.Vertex3(len2, -len1, len2)
        GL.Normal3(New Vector3d(0, 0, 1))
        GL.Vertex3(len2, -len1, len2)
        GL.Vertex3(len2, len1, len2)
        GL.Vertex3(len1, len1, len2)
        GL.Vertex3(len1, -len1, len2)
        GL.End()

        ' Edge 29 joins -X and -Z and runs along y, using the plane z = -3.0 instead of 3.0.
        partid = 29
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(-1, 0, 0))
        GL.Vertex3(-len2, -len1, -len1)
        GL.Vertex3(-len2, len1, -len1)
        GL.Vertex3(-len2, len1, -len2)
        GL.Vertex3(-len2, -len1, -len2)
        GL.Normal3(New Vector3d(0, 0, -1))
        GL.Vertex3(-len2, -len1, -len2)
        GL.Vertex3(-len2, len1, -len2)
        GL.Vertex3(-len1, len1, -len2)
        GL.Vertex3(-len1, -len1, -len2)
        GL.End()

        ' Edge 31 joins -Y and -Z and runs along x.
        partid = 31
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(0, -1, 0))
        GL.Vertex3(len1, -len2, -len1)
        GL.Vertex3(-len1, -len2, -len1)
        GL.Vertex3(-len1, -len2, -len2)
        GL.Vertex3(len1, -len2, -len2)
        GL.Normal3(New Vector3d(0, 0, -1))
        GL.Vertex3(len1, -len2, -len2)
        GL.Vertex3(-len1, -len2, -len2)
        GL.Vertex3(-len1, -len1, -len2)
        GL.Vertex3(len1, -len1, -len2)
        GL.End()

        ' Edge 27 joins +Y and -Z and runs along x.
        partid = 27
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(0, 1, 0))
        GL.Vertex3(-len1, len2, -len1)
        GL.Vertex3(len1, len2, -len1)
        GL.Vertex3(len1, len2, -len2)
        GL.Vertex3(-len1, len2, -len2)
        GL.Normal3(New Vector3d(0, 0, -1))
        GL.Vertex3(-len1, len2, -len2)
        GL.Vertex3(len1, len2, -len2)
        GL.Vertex3(len1, len1, -len2)
        GL.Vertex3(-len1, len1, -len2)
        GL.End()

        ' Edge 25 joins +X and -Z and runs along y; it is the last edge.
        partid = 25
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(1, 0, 0))
        GL.Vertex3(len2, len1, -len1)
        GL.Vertex3(len2, -len1, -len1)
        GL.Vertex3(len2, -len1, -len2)
        GL.Vertex3(len2, len1, -len2)
        GL.Normal3(New Vector3d(0, 0, -1))
        GL.Vertex3(len2, len1, -len2)
        GL.Vertex3(len2, -len1, -len2)
        GL.Vertex3(len1, -len1, -len2)
        GL.Vertex3(len1, len1, -len2)
        GL.End()

        ' Corners start here. Corner 14 at (-3,-3,3) is three 1.2×1.2 squares, one each on the
        ' planes x = -3, y = -3 and z = 3, meeting at that point.
        partid = 14
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        ' The square on x = -3.0 spans y from -3.0 to -1.8 and z from 1.8 to 3.0.
        GL.Normal3(New Vector3d(-1, 0, 0))
        GL.Vertex3(-len2, -len1, len1)
        GL.Vertex3(-len2, -len2, len1)
        GL.Vertex3(-len2, -len2, len2)
        GL.Vertex3(-len2, -len1, len2)
        GL.Normal3(New Vector3d(0, -1, 0))
        GL.Vertex3(-len2, -len2, len1)
        GL.Vertex3(-len1, -len2, len1)
        GL.Vertex3(-len1, -len2, len2)
        GL.Vertex3(-len2, -len2, len2)
        GL.Normal3(New Vector3d(0, 0, 1))
        GL.Vertex3(-len2, -len1, len2)
        GL.Vertex3(-len2, -len2, len2)
        GL.Vertex3(-len1, -len2, len2)
        GL.Vertex3(-len1, -len1, len2)
        GL.End()
        ' Corner 12 at (-3,3,3).
        partid = 12
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(-1, 0, 0))
        GL.Vertex3(-len2, len2, len1)
        GL.Vertex3(-len2, len1, len1)
        GL.Vertex3(-len2, len1, len2)
        GL.Vertex3(-len2, len2, len2)
        GL.Normal3(New Vector3d(0, 1, 0))
        GL.Vertex3(-len1, len2, len1)
        GL.Vertex3(-len2, len2, len1)
        GL.Vertex3(-len2, len2, len2)
        GL.Vertex3(-len1, len2, len2)
        GL.Normal3(New Vector3d(0, 0, 1))
        GL.Vertex3(-len1, len2, len2)
        GL.Vertex3(-len2, len2, len2)
        GL.Vertex3(-len2, len1, len2)
        GL.Vertex3(-len1, len1, len2)
        GL.End()

        ' Corner 16 at (3,-3,3).
        partid = 16
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(1, 0, 0))
        GL.Vertex3(len2, -len2, len1)
        GL.Vertex3(len2, -len1, len1)
        GL.Vertex3(len2, -len1, len2)
        GL.Vertex3(len2, -len2, len2)
        GL.Normal3(New Vector3d(0, -1, 0))
        GL.Vertex3(len1, -len2, len1)
        GL.Vertex3(len2, -len2, len1)
        GL.Vertex3(len2, -len2, len2)
        GL.Vertex3(len1, -len2, len2)
        GL.Normal3(New Vector3d(0, 0, 1))
        GL.Vertex3(len1, -len2, len2)
        GL.Vertex3(len2, -len2, len2)
        GL.Vertex3(len2, -len1, len2)
        GL.Vertex3(len1, -len1, len2)
        GL.End()

        ' Corner 10 at (3,3,3).
        partid = 10
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(1, 0, 0))
        GL.Vertex3(len2, len1, len1)
        GL.Vertex3(len2, len2, len1)
        GL.Vertex3(len2, len2, len2)
        GL.Vertex3(len2, len1, len2)
        GL.Normal3(New Vector3d(0, 1, 0))
        GL.Vertex3(len2, len2, len1)
        GL.Vertex3(len1, len2, len1)
        GL.Vertex3(len1, len2, len2)
        GL.Vertex3(len2, len2, len2)
        GL.Normal3(New Vector3d(0, 0, 1))
        GL.Vertex3(len2, len1, len2)
        GL.Vertex3(len2, len2, len2)
        GL.Vertex3(len1, len2, len2)
        GL.Vertex3(len1, len1, len2)
        GL.End()

        ' Corner 30 at (-3,-3,-3); the -Z corners use the plane z = -3.0 for their third square.
        partid = 30
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(-1, 0, 0))
        GL.Vertex3(-len2, -len1, -len2)
        GL.Vertex3(-len2, -len2, -len2)
        GL.Vertex3(-len2, -len2, -len1)
        GL.Vertex3(-len2, -len1, -len1)
        GL.Normal3(New Vector3d(0, -1, 0))
        GL.Vertex3(-len2, -len2, -len2)
        GL.Vertex3(-len1, -len2, -len2)
        GL.Vertex3(-len1, -len2, -len1)
        GL.Vertex3(-len2, -len2, -len1)
        GL.Normal3(New Vector3d(0, 0, -1))
        GL.Vertex3(-len1, -len2, -len2)
        GL.Vertex3(-len2, -len2, -len2)
        GL.Vertex3(-len2, -len1, -len2)
        GL.Vertex3(-len1, -len1, -len2)
        GL.End()

        ' Corner 28 at (-3,3,-3).
        partid = 28
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(-1, 0, 0))
        GL.Vertex3(-len2, len2, -len2)
        GL.Vertex3(-len2, len1, -len2)
        GL.Vertex3(-len2, len1, -len1)
        GL.Vertex3(-len2, len2, -len1)
        GL.Normal3(New Vector3d(0, 1, 0))
        GL.Vertex3(-len1, len2, -len2)
        GL.Vertex3(-len2, len2, -len2)
        GL.Vertex3(-len2, len2, -len1)
        GL.Vertex3(-len1, len2, -len1)
        GL.Normal3(New Vector3d(0, 0, -1))
        GL.Vertex3(-len2, len1, -len2)
        GL.Vertex3(-len2, len2, -len2)
        GL.Vertex3(-len1, len2, -len2)
        GL.Vertex3(-len1, len1, -len2)
        GL.End()

        ' Corner 32 at (3,-3,-3).
        partid = 32
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(1, 0, 0))
        GL.Vertex3(len2, -len2, -len2)
        GL.Vertex3(len2, -len1, -len2)
        GL.Vertex3(len2, -len1, -len1)
        GL.Vertex3(len2, -len2, -len1)
        GL.Normal3(New Vector3d(0, -1, 0))
        GL.Vertex3(len1, -len2, -len2)
        GL.Vertex3(len2, -len2, -len2)
        GL.Vertex3(len2, -len2, -len1)
        GL.Vertex3(len1, -len2, -len1)
        GL.Normal3(New Vector3d(0, 0, -1))
        GL.Vertex3(len2, -len1, -len2)
        GL.Vertex3(len2, -len2, -len2)
        GL.Vertex3(len1, -len2, -len2)
        GL.Vertex3(len1, -len1, -len2)
        GL.End()

        ' Corner 26 at (3,3,-3), the last region drawn.
        partid = 26
        If selectsw = 1 Then GL.LoadName(partid)
        If selectsw = 0 And partid = ViewCube_SelectedPartId Then
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, selectColor)
        Else
            GL.Material(MaterialFace.Front, MaterialParameter.Diffuse, Color.White)
        End If
        GL.Begin(BeginMode.Quads)
        GL.Normal3(New Vector3d(1, 0, 0))
        GL.Vertex3(len2, len1, -len2)
        GL.Vertex3(len2, len2, -len2)
        GL.Vertex3(len2, len2, -len1)
        GL.Vertex3(len2, len1, -len1)
        GL.Normal3(New Vector3d(0, 1, 0))
        GL.Vertex3(len2, len2, -len2)
        GL.Vertex3(len1, len2, -len2)
        GL.Vertex3(len1, len2, -len1)
        GL.Vertex3(len2, len2, -len1)
        GL.Normal3(New Vector3d(0, 0, -1))
        GL.Vertex3(len1, len2, -len2)
        GL.Vertex3(len2, len2, -len2)
        GL.Vertex3(len2, len1, -len2)
        GL.Vertex3(len1, len1, -len2)
        ' The method returns with the pushed name still on the stack and the front diffuse left at
        ' the last region's colour. Later drawing in this context inherits both.
        GL.End()

    End Sub

End Class
End Namespace
