' Geometry helpers on OpenTK double vectors: offsets along a line, line–plane cuts, arcs and pipe
' rings around a rounded corner, an ear-clipping polygon triangulation, segment–triangle
' intersection, 2D crossings between paired polylines, rotations, grade heights, column letters
' and tetrahedron volume. CreateCornerR builds on Cal_hrz for its tangent points and on
' CreateOrbitPoints for the arc. jrtrng drives jcal_vec2, jrkaku and jrnewtrg over one shared
' array of removed-vertex flags. detectIsIntersectedLineSegmentAndPolygon chains a side test, a
' distance-ratio intersection and an inside test. hari_ktn and the han_ktn routines all rely on
' jcal_ktn returning 0 for a crossing within both segments.
Imports OpenTK

Namespace IfcMaker
''' <summary>
''' 数値計算のためのモジュール
''' </summary>
Module CalTool

    ''' <summary>
    ''' 二点を結ぶ直線方向にオフセットした位置を求める
    ''' </summary>
    ''' <param name="pa">始点ベクトル</param>
    ''' <param name="pb">終点ベクトル</param>
    ''' <param name="rl">オフセット長さ</param>
    ''' <param name="pk">オフセット位置の点</param>
    Function Cal_hrz(pa As Vector3d, pb As Vector3d, ByVal rl As Double, ByRef pk As Vector3d) As Integer
        ' pk is placed on the line from pa through pb at distance |pa − pb| + rl from pa, so a
        ' positive rl goes past pb and a negative rl stops short of it: pa=(0,0,0), pb=(10,0,0)
        ' and rl=2 give rate 1.2 and pk=(12,0,0), while rl=−3 gives (7,0,0).
        Dim ilen As Double
        Dim rate As Double

        ilen = (pa - pb).Length

        ' When pa and pb coincide within 1e-10 the direction is undefined, so −1 is returned and
        ' pk keeps whatever the caller passed in; CreateCornerR does not check this result.
        If Math.Abs(ilen) < 10 ^ -10 Then
            Return -1
        End If
        rate = (ilen + rl) / ilen

        ' Per-component form of pa + rate·(pb − pa).
        pk.X = pa.X * (1 - rate) + rate * pb.X
        pk.Y = pa.Y * (1 - rate) + rate * pb.Y
        pk.Z = pa.Z * (1 - rate) + rate * pb.Z

        Return 0
    End Function

    ''' <summary>
    ''' 平面とラインの交点を求める関数
    ''' 点の座標、法線ベクトルをベクトル型で渡す
    ''' </summary>
    ''' <param name="cutV">切り取り高さ</param>
    ''' <param name="xp">交点座標返り値</param>
    Function Cal_Cut(stPnt As Vector3d, edPnt As Vector3d, nVec As Vector3d, ByVal cutV As Double, ByRef xp As Vector3d) As Integer
        ' The plane is every point x with nVec·x = cutV, so cutV is a distance from the origin
        ' along nVec only when nVec has unit length; the code does not normalize nVec.
        Dim vLine As Vector3d
        Dim par As Double
        Dim tr As Double

        '方向ベクトル
        vLine = Vector3d.Subtract(edPnt, stPnt)
        vLine = Vector3d.Normalize(vLine)

        ' par is the cosine between nVec and the line when nVec is a unit vector; below 1e-5 the
        ' line is treated as parallel, 1 is returned and xp is left untouched.
        par = nVec.X * vLine.X + nVec.Y * vLine.Y + nVec.Z * vLine.Z
        If Math.Abs(par) < 0.00001 Then
            '面は平行であり面上に点がある時にのみ成り立つ
            Return 1
        End If

        ' tr first holds nVec·stPnt, the plane value at the start point, so cutV − tr is how far
        ' the start point is from the cut level.
        tr = nVec.X * stPnt.X + nVec.Y * stPnt.Y + nVec.Z * stPnt.Z

        ' Because vLine is normalized, tr becomes the signed distance along the line from stPnt to
        ' the plane: nVec=(0,0,1), cutV=5, stPnt at the origin and edPnt=(0,0,10) give par=1, tr=5
        ' and xp=(0,0,5). tr is not limited to the segment length, so xp can lie beyond either
        ' end.
        tr = (cutV - tr) / par

        xp.X = stPnt.X + tr * vLine.X
        xp.Y = stPnt.Y + tr * vLine.Y
        xp.Z = stPnt.Z + tr * vLine.Z

        Return 0

    End Function

    ''' <summary>
    ''' Returns segmentNum + 1 points: segmentNum evenly spaced rotations of startPos about
    ''' centerPos, then endPos itself so the last point is exact. A 90° arc with segmentNum 4 gives
    ''' points at 0°, 22.5°, 45° and 67.5°, then endPos. With segmentNum 0 the loop does not run and
    ''' only endPos is returned. The arc radius is the distance of startPos from centerPos; endPos
    ''' is appended as given.
    ''' </summary>
    Function CreateOrbitPoints(startPos As Vector3d, centerPos As Vector3d, endPos As Vector3d, segmentNum As Integer) As List(Of Vector3d)
        Dim pointList = New List(Of Vector3d)
        pointList.Clear()

        Dim stPnt = startPos
        Dim edPnt = endPos

        '回転軸ベクトル
        Dim rotVec As Vector3d
        ' Rotating the start radius by a positive angle about the cross product of the start and
        ' end radii turns it toward the end radius. CalculateAngle returns an angle no larger than
        ' π, so the arc takes the shorter way round. If the three points are collinear the cross
        ' product is zero and the axis has no direction.
        rotVec = Vector3d.Cross(stPnt - centerPos, edPnt - centerPos)
        rotVec = Vector3d.Normalize(rotVec)

        Dim rotanglemax As Double
        rotanglemax = Vector3d.CalculateAngle(stPnt - centerPos, edPnt - centerPos)

        Dim rotanglecurrent As Double
        Dim rotq As Quaterniond
        Dim lp As Vector3d
        For i = 0 To segmentNum - 1
            rotanglecurrent = rotanglemax / segmentNum * i
            rotq = Quaterniond.FromAxisAngle(rotVec, rotanglecurrent)

            ' Each step rotates the original start radius rather than the previous point, so
            ' rounding does not accumulate along the arc.
            lp = stPnt - centerPos
            lp = Vector3d.Transform(lp, rotq)
            lp = Vector3d.Add(lp, centerPos)
            pointList.Add(lp)
        Next
        pointList.Add(edPnt)

        Return pointList

    End Function

    ''' <summary>
    ''' CirclePos must be an existing, empty list, because rings are appended and then addressed as
    ''' CirclePos(i) counting from 0. When StCirSw is nonzero, StCir is shifted in place.
    ''' </summary>
    Sub CreateCornerR(stPnt As Vector3d, cnPnt As Vector3d, edPnt As Vector3d,
                      CorSegN As Integer, CirSegN As Integer, TekR As Double,
                      TekF As Double, StCirSw As Integer, StCir As List(Of Vector3d), StCirCenter As Vector3d,
                      ByRef CornerPos As List(Of Vector3d), ByRef CirclePos As List(Of List(Of Vector3d)))
        '隅の丸めの作成処理
        'i 開始座標
        '  終点座標
        '  隅の座標
        '  １／４円の分割数
        '  丸め半径
        '  管半径
        '  開始座標形状指示
        '  開始座標形状指示0の場合の開始座標値
        'o 隅の丸め座標
        '丸めの中心を求める
        Dim alpha, cKori, iNai As Double
        Dim stTangent As Vector3d
        Dim edTangent As Vector3d
        Dim i, j As Integer
        Dim cKjk, iir, jir1, jir2 As Vector3d

        ' alpha is the angle between the two legs at cnPnt. cKori = R / tan(alpha/2) is the
        ' distance from the corner to each tangent point; for a right angle and R = 1 it is 1.
        alpha = Vector3d.CalculateAngle(stPnt - cnPnt, edPnt - cnPnt)
        cKori = TekR / Math.Tan(alpha / 2)
        ' A negative offset measured from cnPnt pulls back along each leg, so stTangent and
        ' edTangent are the tangent points on the start and end legs.
        CalTool.Cal_hrz(stPnt, cnPnt, -cKori, stTangent)
        CalTool.Cal_hrz(edPnt, cnPnt, -cKori, edTangent)
        ' The midpoint of the two tangent points lies cKori·cos(alpha/2) from the corner on the
        ' bisector. Extending by iNai = R·sin(alpha/2) brings the total to R/sin(alpha/2), the
        ' distance to the centre of a circle of radius R touching both legs. For 90° and R = 1
        ' this is 0.707 + 0.707 = 1.414, and cKjk is that centre.
        iNai = TekR * Math.Sin(alpha / 2)
        iir = (stTangent + edTangent) / 2
        CalTool.Cal_hrz(cnPnt, iir, iNai, cKjk)

        '単位法線ベクトル
        iir = Vector3d.Subtract(cnPnt, cKjk)
        iir = Vector3d.Normalize(iir)

        ' CornerPos is replaced here and holds CorSegN + 1 points, running from stTangent to
        ' edTangent.
        CornerPos = CreateOrbitPoints(stTangent, cKjk, edTangent, CorSegN)

        '管の形状指定(円)
        '始点が円の場合
        '隅の丸めの最初の単位法線ベクトル (単位法線ベクトル)
        If StCirSw = 0 Then

            Dim nVec As Vector3d
            Dim thta As Double
            Dim iVec, jVec As Vector3d

            ' jir1 is the unit normal of the arc plane; with edTangent first it points opposite to
            ' the rotation axis used by CreateOrbitPoints.
            jir1 = Vector3d.Cross(edTangent - cKjk, stTangent - cKjk)
            jir1 = Vector3d.Normalize(jir1)


            For i = 0 To CornerPos.Count - 1
                ' jir2 is the unit tangent of the arc at this point, perpendicular to both the
                ' radius and the plane normal. iVec points from the point inward to the centre,
                ' and jVec = jir2 × iVec completes a right-angled pair, so each ring lies in the
                ' plane normal to the arc tangent at CornerPos(i).
                jir2 = Vector3d.Normalize(Vector3d.Cross(CornerPos(i) - cKjk, jir1))

                '単位法線ベクトル
                iVec = cKjk - CornerPos(i)
                iVec = Vector3d.Normalize(iVec)

                '単位法線ベクトル
                jVec = Vector3d.Cross(jir2, iVec)
                jVec = Vector3d.Normalize(jVec)

                ' The new ring is then reached as CirclePos(i), which lines up only because
                ' CirclePos started empty.
                Dim iir_list = New List(Of Vector3d)
                CirclePos.Add(iir_list)

                ' j runs from 0 to CirSegN inclusive, so each ring holds CirSegN + 1 points and
                ' the last point (theta = 2π) repeats the first. The radius is TekF/2, so TekF
                ' acts as a diameter; CirSegN 4 gives points at 0°, 90°, 180°, 270° and 360°.
                For j = 0 To CirSegN
                    thta = (2 * Math.PI) / CirSegN * j
                    nVec.X = CornerPos(i).X + (TekF / 2) * (iVec.X * Math.Cos(thta) + jVec.X * Math.Sin(thta))
                    nVec.Y = CornerPos(i).Y + (TekF / 2) * (iVec.Y * Math.Cos(thta) + jVec.Y * Math.Sin(thta))
                    nVec.Z = CornerPos(i).Z + (TekF / 2) * (iVec.Z * Math.Cos(thta) + jVec.Z * Math.Sin(thta))
                    CirclePos(i).Add(nVec)
                Next
            Next
        Else
            ' Ring 0 is the supplied start ring, so the loop below begins at corner point 1.
            CirclePos.Add(New List(Of Vector3d))

            'シリンダーの始点円の座標を作成
            Dim tc As Vector3d
            ' tc moves StCirCenter onto CornerPos(0). StCir is overwritten with the moved points,
            ' so the caller's list holds the shifted ring afterwards, and the rotations below use
            ' the moved points.
            tc = CornerPos(0) - StCirCenter
            For i = 0 To StCir.Count - 1
                StCir(i) = StCir(i) + tc
                CirclePos(0).Add(StCir(i))
            Next

            Dim nVec As Vector3d
            Dim alpha2 As Double

            ' This normal uses the same operand order as CreateOrbitPoints' axis, so rotating by
            ' the angle from CornerPos(0) to CornerPos(i) about it carries the start ring along
            ' the arc to each later corner point.
            jir1 = Vector3d.Cross(stTangent - cKjk, edTangent - cKjk)
            jir1 = Vector3d.Normalize(jir1)

            For i = 1 To CornerPos.Count - 1
                ' The angle is unsigned and grows along the arc from the first corner point. Each
                ' ring keeps StCir's point count rather than CirSegN + 1.
                alpha2 = Vector3d.CalculateAngle(CornerPos(0) - cKjk, CornerPos(i) - cKjk)
                Dim q As Quaterniond
                q = Quaterniond.FromAxisAngle(jir1, alpha2)

                CirclePos.Add(New List(Of Vector3d))
                For j = 0 To StCir.Count - 1
                    nVec = StCir(j) - cKjk
                    nVec = Vector3d.Transform(nVec, q)
                    nVec = Vector3d.Add(nVec, cKjk)
                    CirclePos(i).Add(nVec)
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Triangulates a polygon given by x(0..np−1), y(0..np−1) by clipping one ear per step and
    ''' writing ns triangles as vertex indices into s1, s2 and s3. Each step tries every window of
    ''' three consecutive live vertices. It keeps the ear whose angles stay closest to 60° and then
    ''' marks that ear's middle vertex removed. A candidate passes only on a left turn, so the
    ''' vertices are expected in counterclockwise order.
    ''' </summary>
    Function jrtrng(x() As Double, y() As Double, np As Integer, s1() As Integer, s2() As Integer, s3() As Integer, ns As Integer) As Integer
        Dim gdmin As Double
        Dim gdmax As Double
        Dim i As Integer
        Dim is1, kk, is2 As Integer
        Dim kstk1, kstk2, kstk3 As Integer
        Dim itshp1, itshp2, itshp3 As Integer
        ' duplc holds 1 for each vertex still on the boundary and −1 once the vertex has been
        ' clipped as an ear tip; jrnewtrg skips the −1 entries.
        Dim duplc() As Integer
        ReDim duplc(np)

        Dim px, py, x1 As Double
        Dim y1, x2, y2 As Double
        Dim x3, y3 As Double
        Dim k As Integer
        Dim gd As Double
        Dim gdq As Double
        Dim p As Double

        ' kstk1..3 is the current window of three consecutive live vertices. itshp1..3 is the ear
        ' chosen so far and starts as 0, 1, 2.
        kstk1 = 0
        kstk2 = 1
        kstk3 = 2
        itshp1 = 0
        itshp2 = 1
        itshp3 = 2

        For i = 0 To np - 1
            duplc(i) = 1
        Next i

        For is1 = 0 To ns - 1
            ' gd is the largest deviation from 60° among the current candidate's angles. gdmin and
            ' gdmax form the acceptance window, which is reset to [0, π] for every new triangle.
            gd = 0.0
            gdmax = Math.PI
            gdmin = 0.0

            ' The last triangle skips the search and takes the three live vertices that were left
            ' after the previous step.
            If is1 <> ns - 1 Then
                ' One pass per remaining vertex: after is1 clips, np − is1 vertices remain, and
                ' each pass slides the window forward by one. The first test is the cross product
                ' of k1→k2 and k1→k3. A negative value is a right turn at kstk2, a reflex vertex
                ' for counterclockwise input, so the window moves on untested.
                For kk = 0 To np - is1 - 1

                    ' 
                    ' (A) ;全領域の中から外積の値が正のものを選ぶ。
                    ' 
                    If jcal_vec2(x(kstk1), y(kstk1), x(kstk2), y(kstk2), x(kstk1), y(kstk1), x(kstk3), y(kstk3)) < 0.0 Then
                        gd = 0.0

                        ' 
                        ' 近隣局所線分の終端を変更。
                        ' 
                        kstk1 = jrnewtrg(kstk1, np, duplc)
                        If kstk1 < 0 Then
                            Exit Function
                        End If
                        kstk2 = jrnewtrg(kstk1, np, duplc)
                        If kstk2 < 0 Then
                            Exit Function
                        End If
                        kstk3 = jrnewtrg(kstk2, np, duplc)
                        If kstk3 < 0 Then
                            Exit Function
                        End If
                        Continue For
                    End If

                    ' 
                    ' (B-1) ;作るべき三角形の3辺は領域の外を通っていないか調べる(前半1箇所)。
                    ' 
                    Call jrkaku(kstk1, kstk3, kstk2, x, y, p)
                    If p > gdmax Or p < gdmin Then
                        gd = 0.0

                        ' 
                        ' 近隣局所線分の終端を変更。
                        ' 
                        kstk1 = jrnewtrg(kstk1, np, duplc)
                        If kstk1 < 0 Then
                            Exit Function
                        End If
                        kstk2 = jrnewtrg(kstk1, np, duplc)
                        If kstk2 < 0 Then
                            Exit Function
                        End If
                        kstk3 = jrnewtrg(kstk2, np, duplc)
                        If kstk3 < 0 Then
                            Exit Function
                        End If
                        Continue For
                    End If

                    ' gdq is how far this angle is from 60°; gd keeps the worst of the candidate's
                    ' angles.
                    gdq = Math.Abs(p - Math.PI / 3.0)
                    If gdq > gd Then
                        gd = gdq
                    End If

                    ' 
                    ' (B-1) ;作るべき三角形の3辺は領域の外を通っていないか調べる(前半2箇所)。
                    ' 
                    Call jrkaku(kstk2, kstk1, kstk3, x, y, p)
                    If p > gdmax Or p < gdmin Then
                        gd = 0.0

                        ' 
                        ' 近隣局所線分の終端を変更。
                        ' 
                        kstk1 = jrnewtrg(kstk1, np, duplc)
                        If kstk1 < 0 Then
                            Exit Function
                        End If
                        kstk2 = jrnewtrg(kstk1, np, duplc)
                        If kstk2 < 0 Then
                            Exit Function
                        End If
                        kstk3 = jrnewtrg(kstk2, np, duplc)
                        If kstk3 < 0 Then
                            Exit Function
                        End If
                        Continue For
                    End If

                    gdq = Math.Abs(p - Math.PI / 3.0)
                    If gdq > gd Then
                        gd = gdq
                    End If

                    ' This third call measures the angle at kstk3, so the three checks cover every
                    ' corner of the candidate.
                    Call jrkaku(kstk3, kstk2, kstk1, x, y, p)
                    If p > gdmax Or p < gdmin Then
                        gd = 0.0

                        ' 
                        ' 近隣局所線分の終端を変更。
                        ' 
                        kstk1 = jrnewtrg(kstk1, np, duplc)
                        If kstk1 < 0 Then
                            Exit Function
                        End If
                        kstk2 = jrnewtrg(kstk1, np, duplc)
                        If kstk2 < 0 Then
                            Exit Function
                        End If
                        kstk3 = jrnewtrg(kstk2, np, duplc)
                        If kstk3 < 0 Then
                            Exit Function
                        End If
                        Continue For
                    End If

                    gdq = Math.Abs(p - Math.PI / 3.0)
                    If gdq > gd Then
                        gd = gdq
                    End If

                    ' 
                    ' (B-2) ;手順(A)で選んだ領域に他の点が含まれないか調べる。
                    ' 
                    k = 0
                    For is2 = 0 To np - 1
                        If is2 = kstk1 Or is2 = kstk2 Or is2 = kstk3 Then Continue For
                        px = x(is2)
                        py = y(is2)
                        x1 = x(kstk1)
                        y1 = y(kstk1)
                        x2 = x(kstk2)
                        y2 = y(kstk2)
                        x3 = x(kstk3)
                        y3 = y(kstk3)
                        If jcal_vec2(x1, y1, x3, y3, x1, y1, px, py) >= 0.0 Then Continue For
                        If jcal_vec2(x3, y3, x2, y2, x3, y3, px, py) >= 0.0 Then Continue For
                        If jcal_vec2(x2, y2, x1, y1, x2, y2, px, py) >= 0.0 Then Continue For
                        gd = 0.0

                        ' 
                        ' 近隣局所線分の終端を変更。
                        ' 
                        kstk1 = jrnewtrg(kstk1, np, duplc)
                        If kstk1 < 0 Then
                            Exit Function
                        End If
                        kstk2 = jrnewtrg(kstk1, np, duplc)
                        If kstk2 < 0 Then
                            Exit Function
                        End If
                        kstk3 = jrnewtrg(kstk2, np, duplc)
                        If kstk3 < 0 Then
                            Exit Function
                        End If
                        ' k = 1 marks the candidate as rejected, so the later check and the
                        ' acceptance step are skipped; the window has already been advanced.
                        k = 1
                        Exit For
                    Next is2


                    '
                    ' (B-1);作るべき三角形の3辺が境界線を横切っていないことを調べる(後半)。
                    ' 
                    If k = 0 Then
                        k = 0
                        For is2 = 0 To np - 1
                            If is2 = kstk1 Or is2 = kstk2 Or is2 = kstk3 Then Continue For
                            '
                            '  (B-2) ;
                            '
                            If jcal_vec2(x(kstk1), y(kstk1), x(kstk3), y(kstk3), x(kstk1), y(kstk1), x(is2), y(is2)) < 0.0 Then Continue For
                            ' The angle runs from the direction to kstk1 round to the direction to
                            ' kstk3, as seen from vertex is2.
                            Call jrkaku(is2, kstk3, kstk1, x, y, p)
                            If p > 3.141592654589793 Then Continue For
                            If p > gdmax Then
                                gd = 0.0
                                ' 
                                ' 近隣局所線分の終端を変更。
                                ' 
                                kstk1 = jrnewtrg(kstk1, np, duplc)
                                If kstk1 < 0 Then
                                    Exit Function
                                End If
                                kstk2 = jrnewtrg(kstk1, np, duplc)
                                If kstk2 < 0 Then
                                    Exit Function
                                End If
                                kstk3 = jrnewtrg(kstk2, np, duplc)
                                If kstk3 < 0 Then
                                    Exit Function
                                End If
                                k = 1
                                Exit For
                            End If
                            ' 
                            '  (B-3)  ;
                            '
                            gdq = p - Math.PI / 3.0
                            If gdq > gd Then
                                gd = gdq
                            End If
                        Next is2
                    End If

                    ' 
                    ' (B-4),(C);新しく探索する近隣局所線分を決定。
                    ' 
                    If k <> 1 Then
                        ' Accepting a candidate narrows the window to 60° ± gd, so later
                        ' candidates pass only if all their angles lie in that band. Angles of
                        ' 50°, 60° and 70° give gd = 10° and a window of [50°, 70°], so a later
                        ' ear with an 80° angle fails the checks above.
                        If Math.PI / 3.0 + gd < gdmax Then gdmax = Math.PI / 3.0 + gd
                        If Math.PI / 3.0 - gd > gdmin Then gdmin = Math.PI / 3.0 - gd
                        itshp1 = kstk1
                        itshp2 = kstk2
                        itshp3 = kstk3

                        gd = 0.0
                        ' 
                        ' 近隣局所線分の終端を変更。
                        ' 
                        kstk1 = jrnewtrg(kstk1, np, duplc)
                        If kstk1 < 0 Then
                            Exit Function
                        End If
                        kstk2 = jrnewtrg(kstk1, np, duplc)
                        If kstk2 < 0 Then
                            Exit Function
                        End If
                        kstk3 = jrnewtrg(kstk2, np, duplc)
                        If kstk3 < 0 Then
                            Exit Function
                        End If
                    End If
                Next kk
            End If

            ' 
            ' 挿入される三角形を記憶しておく。
            ' 
            kstk1 = itshp1
            kstk2 = itshp2
            kstk3 = itshp3

            ' The window now holds the accepted ear. When no candidate passed, it holds the three
            ' live vertices set at the end of the previous step, or 0, 1, 2 on the first step.
            s1(is1) = kstk1
            s2(is1) = kstk2
            s3(is1) = kstk3
            ' Only the middle vertex is removed, so the diagonal kstk1–kstk3 becomes a new
            ' boundary edge.
            duplc(kstk2) = -1

            ' 
            ' 次の探索近隣局所線分を決定する。
            ' 
            If is1 <> ns - 1 Then
                ' The next search starts at the vertex after the clipped ear's first corner, which
                ' is its old kstk3 because the middle vertex is now skipped. That window is also
                ' the default ear for the next step.
                kstk1 = jrnewtrg(kstk1, np, duplc)
                If kstk1 < 0 Then
                    Exit Function
                End If
                kstk2 = jrnewtrg(kstk1, np, duplc)
                If kstk2 < 0 Then
                    Exit Function
                End If
                kstk3 = jrnewtrg(kstk2, np, duplc)
                If kstk3 < 0 Then
                    Exit Function
                End If
                itshp1 = kstk1
                itshp2 = kstk2
                itshp3 = kstk3
            End If
        Next
        ' An Exit Function taken on a −1 from jrnewtrg leaves the Integer result at its default of
        ' 0, the same value as here. In that case s1..s3 hold only the triangles written so far.
        Return 0
    End Function

    ''' <summary>
    ''' 2D cross product of (b − a) and (d − c), positive when d − c turns left of b − a; (1,0) and
    ''' (0,1) give 1.
    ''' </summary>
    Private Function jcal_vec2(xa As Double, ya As Double, xb As Double, yb As Double, xc As Double, yc As Double, xd As Double, yd As Double) As Double
        Return ((xb - xa) * (yd - yc)) - ((yb - ya) * (xd - xc))
    End Function

    ''' <summary>
    ''' kgdx is the counterclockwise angle at vertex kstk1 from the direction to kstk3 round to the
    ''' direction to kstk2, wrapped into [0, 2π). With kstk2 at (0,1), kstk3 at (1,0) and kstk1 at
    ''' the origin it is π/2; swapping the two gives 3π/2. A coincident point yields 0 and result 1,
    ''' and jrtrng ignores the result, so that zero angle passes the window check only while gdmin
    ''' is 0.
    ''' </summary>
    Private Function jrkaku(kstk1 As Integer, kstk2 As Integer, kstk3 As Integer, kx() As Double, ky() As Double, ByRef kgdx As Double) As Integer
        Dim x1, y1, x2, y2, x3, y3 As Double
        x1 = kx(kstk1)
        y1 = ky(kstk1)
        x2 = kx(kstk2)
        y2 = ky(kstk2)
        x3 = kx(kstk3)
        y3 = ky(kstk3)

        'site を含む角度を求める。
        If (x1 = x2 And y1 = y2) Or (x1 = x3 And y1 = y3) Then
            kgdx = 0.0
            Return 1
        End If
        kgdx = Math.Atan2(y2 - y1, x2 - x1) - Math.Atan2(y3 - y1, x3 - x1)
        If kgdx < 0.0 Then
            kgdx = kgdx + 2.0 * Math.PI
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Searches forward from j + 1, wrapping from n − 1 to 0, for the first index whose flag is not
    ''' negative. The result −1 means every other vertex is removed, and j itself is never returned.
    ''' With n = 5, j = 4, t(0) = −1 and t(1) = 1 it returns 1.
    ''' </summary>
    Private Function jrnewtrg(j As Integer, n As Integer, t As Integer()) As Integer
        '全体領域境界線となる近隣局所線分の新しい終端を見つけそのときの 
        '挿入三角形を返す。 
        Dim kt_jjj As Integer
        '------------------------------------------------ 
        kt_jjj = j + 1
        Do
            If kt_jjj = n Then
                kt_jjj = 0
            End If
            If t(kt_jjj) >= 0 Then Return kt_jjj

            kt_jjj = kt_jjj + 1
        Loop While kt_jjj <> j
        Return -1
    End Function


    ''' <summary>
    ''' Returns True only when the segment reaches the plane of v0, v1, v2 and the plane point lies
    ''' inside that triangle. xp is set only in that case, but parat is written whenever the plane
    ''' test passes, even when the point falls outside.
    ''' </summary>
    Public Function detectIsIntersectedLineSegmentAndPolygon(a As Vector3d, b As Vector3d, v0 As Vector3d, v1 As Vector3d, v2 As Vector3d, ByRef xp As Vector3d, ByRef parat As Double) As Boolean
        If detectCollisionLineSegmentAndPlane(a, b, v0, v1, v2) Then
            Dim p As Vector3d = calcIntersectionLineSegmentAndPlane(a, b, v0, v1, v2, parat)
            If detectPointIsEnclosedByPolygon(p, v0, v1, v2) Then
                xp = p
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    '''
    ''' <summary>
    ''' 点が平面上にあるときに、その点が多角形の内側にあることを検出する処理※該当の点が多角形を含む面以外は対応していない
    ''' </summary>
    ''' <param name="p">確認対象の点</param>
    ''' <param name="v0">多角形を構成する頂点</param>
    ''' <param name="v1">多角形を構成する頂点</param>
    ''' <param name="v2">多角形を構成する頂点</param>
    ''' <returns>真なら内側にある</returns>
    Public Function detectPointIsEnclosedByPolygon(p As Vector3d, v0 As Vector3d, v1 As Vector3d, v2 As Vector3d) As Boolean
        ' Only three vertices are used, so the polygon here is a triangle, and the winding of v0,
        ' v1, v2 sets the direction of triangleNormalVec.
        Dim triangleNormalVec As Vector3d = Vector3d.Normalize(Vector3d.Cross(v1 - v0, v2 - v1))

        Dim criterion01 As Vector3d = Vector3d.Normalize(Vector3d.Cross(v1 - v0, p - v1))
        Dim criterion12 As Vector3d = Vector3d.Normalize(Vector3d.Cross(v2 - v1, p - v2))
        Dim criterion20 As Vector3d = Vector3d.Normalize(Vector3d.Cross(v0 - v2, p - v0))

        ' Each sub-triangle normal must match triangleNormalVec to within 0.0001 of the dot
        ' product, about 0.8°. A point across any edge flips one normal and fails.
        If 1.0 - Vector3d.Dot(triangleNormalVec, criterion01) > 0.0001 Then
            Return False
        End If

        If 1.0 - Vector3d.Dot(triangleNormalVec, criterion12) > 0.0001 Then
            Return False
        End If

        If 1.0 - Vector3d.Dot(triangleNormalVec, criterion20) > 0.0001 Then
            Return False
        End If

        Return True

    End Function

    '''
    ''' <summary>
    ''' ラインセグメントと平面の交点を見つける処理
    ''' </summary>
    ''' <param name="a">平面上にない点１</param>
    ''' <param name="b">平面上にない点２</param>
    ''' <param name="v0">平面を構成する独立した点ベクトル</param>
    ''' <param name="v1">平面を構成する独立した点ベクトル</param>
    ''' <param name="v2">平面を構成する独立した点ベクトル</param>
    ''' <returns>交点位置</returns>
    Public Function calcIntersectionLineSegmentAndPlane(a As Vector3d, b As Vector3d,
                                                        v0 As Vector3d, v1 As Vector3d, v2 As Vector3d,
                                                        ByRef parat As Double) As Vector3d

        ' Both distances are unsigned, so the ratio below is valid only when a and b lie on
        ' opposite sides, as detectCollisionLineSegmentAndPlane checks first.
        Dim distanceAP As Double = calcDistancePointAndPlane(a, v0, v1, v2)
        Dim distanceBP As Double = calcDistancePointAndPlane(b, v0, v1, v2)

        ' a and b lie on opposite sides, so the unsigned distances split the segment: 2 above and
        ' 6 below give t = 0.25. If both points lie on the plane, the denominator is zero.
        Dim t As Double = distanceAP / (distanceAP + distanceBP)

        ' parat is the fraction of the way from a to b: 0 at a and 1 at b.
        parat = t

        Return (b - a) * t + a

    End Function
    '''
    ''' <summary>
    ''' 平面と一点との最短距離を求める処理
    ''' </summary>
    ''' <param name="p">とある平面上にない点</param>
    ''' <param name="v0">平面を構成する独立した点ベクトル</param>
    ''' <param name="v1">平面を構成する独立した点ベクトル</param>
    ''' <param name="v2">平面を構成する独立した点ベクトル</param>
    ''' <returns>正常系では常に正</returns>
    Public Function calcDistancePointAndPlane(p As Vector3d,
                                               v0 As Vector3d, v1 As Vector3d, v2 As Vector3d) As Double

        ' The normal follows the winding of v0, v1, v2, but the sign is discarded below.
        Dim triangleNormalVec As Vector3d = Vector3d.Normalize(Vector3d.Cross(v1 - v0, v2 - v1))

        Dim centerPosOfTriangle As Vector3d = (v0 + v1 + v2) / 3

        ' The distance is measured from the centroid, which lies in the plane. The absolute value
        ' hides which side p is on.
        Return Math.Abs(Vector3d.Dot(triangleNormalVec, p - centerPosOfTriangle))

    End Function
    '''
    ''' <summary>
    ''' ラインセグメントと平面が衝突ならば真を返す処理
    ''' </summary>
    Public Function detectCollisionLineSegmentAndPlane(a As Vector3d, b As Vector3d,
                                                       v0 As Vector3d, v1 As Vector3d, v2 As Vector3d) As Boolean
        Dim triangleNormalVec As Vector3d = Vector3d.Normalize(Vector3d.Cross(v1 - v0, v2 - v1))

        Dim centerPosOfTriangle As Vector3d = (v0 + v1 + v2) / 3

        ' This is the product of the two signed distances; a value that is not positive means a
        ' and b lie on opposite sides or one lies on the plane. The 1e-5 tolerance applies to the
        ' product, so two points both 0.001 from the plane on the same side (product 1e-6) also
        ' count as a hit.
        If Vector3d.Dot(a - centerPosOfTriangle, triangleNormalVec) * Vector3d.Dot(b - centerPosOfTriangle, triangleNormalVec) <= 0.00001 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Intersects the infinite lines AB and CD, with tk the parameter along AB and ts the parameter
    ''' along CD. Returns 0 when the crossing lies within both segments, adds 1 when it lies outside
    ''' AB and 2 when outside CD, and returns −1 for parallel lines without writing xk, yk. A(0,0),
    ''' B(2,0), C(1,−1), D(1,1) give tk = ts = 0.5, the point (1,0) and result 0.
    ''' </summary>
    Function jcal_ktn(xa As Double, ya As Double, xb As Double, yb As Double, xc As Double, yc As Double, xd As Double, yd As Double, ByRef xk As Double, ByRef yk As Double) As Integer
        Dim vac_1, vac_2, vad_1, vad_2, tk, ts As Double
        vac_1 = jcal_vec2(xa, ya, xb, yb, xc, yc, xd, yd)
        vac_2 = jcal_vec2(xc, yc, xd, yd, xa, ya, xb, yb)
        vad_1 = jcal_vec2(xa, ya, xc, yc, xc, yc, xd, yd)
        vad_2 = jcal_vec2(xc, yc, xa, ya, xa, ya, xb, yb)

        '共線チェックはしていない
        If Math.Abs(vac_1) < 10 ^ -10 Then
            Return -1
        End If
        tk = vad_1 / vac_1
        ts = vad_2 / vac_2

        ' Both formulas give the same point in exact arithmetic; the code uses the one with the
        ' smaller absolute parameter.
        If Math.Abs(tk) <= Math.Abs(ts) Then
            xk = xa * (1 - tk) + tk * xb
            yk = ya * (1 - tk) + tk * yb

        Else
            xk = xc * (1 - ts) + ts * xd
            yk = yc * (1 - ts) + ts * yd
        End If

        ' xk and yk were already written above, so a nonzero code still leaves the line crossing
        ' in the caller's variables.
        Dim cd As Integer = 0

        '線分の外かどうか
        If tk < 0 Or tk > 1 Then
            cd = cd + 1
        End If
        If ts < 0 Or ts > 1 Then
            cd = cd + 2
        End If

        Return cd

    End Function

    ''' <summary>
    ''' For each of the four pairings of hl1's and hl2's lsl and rgl polylines, this stores in the
    ''' matching hz fields a crossing that lies within both segments. A field is left unchanged when
    ''' no pair crosses.
    ''' </summary>
    Sub hari_ktn(hl1 As HariLine, hl2 As HariLine, ByRef hz As HZahyou)
        Dim c2 As Integer
        Dim xpos, ypos As Double

        xpos = 0.0
        ypos = 0.0
        For i = 0 To hl1.lsl.Count - 1
            For j = 0 To hl2.lsl.Count - 1
                c2 = jcal_ktn(hl1.lsl(i).x1, hl1.lsl(i).y1, hl1.lsl(i).x2, hl1.lsl(i).y2,
                         hl2.lsl(j).x1, hl2.lsl(j).y1, hl2.lsl(j).x2, hl2.lsl(j).y2, xpos, ypos)
                If c2 = 0 Then
                    hz.lsx = xpos
                    hz.lsy = ypos
                    ' Exit For leaves only the inner loop, so the outer loop continues and a
                    ' crossing found for a later i overwrites an earlier one.
                    Exit For
                End If
            Next
        Next


        For i = 0 To hl1.lsl.Count - 1
            For j = 0 To hl2.rgl.Count - 1
                c2 = jcal_ktn(hl1.lsl(i).x1, hl1.lsl(i).y1, hl1.lsl(i).x2, hl1.lsl(i).y2,
                         hl2.rgl(j).x1, hl2.rgl(j).y1, hl2.rgl(j).x2, hl2.rgl(j).y2, xpos, ypos)
                If c2 = 0 Then
                    hz.lgx = xpos
                    hz.lgy = ypos
                    Exit For
                End If
            Next
        Next

        For i = 0 To hl1.rgl.Count - 1
            For j = 0 To hl2.lsl.Count - 1
                c2 = jcal_ktn(hl1.rgl(i).x1, hl1.rgl(i).y1, hl1.rgl(i).x2, hl1.rgl(i).y2,
                         hl2.lsl(j).x1, hl2.lsl(j).y1, hl2.lsl(j).x2, hl2.lsl(j).y2, xpos, ypos)
                If c2 = 0 Then
                    hz.rsx = xpos
                    hz.rsy = ypos
                    Exit For
                End If
            Next
        Next

        For i = 0 To hl1.rgl.Count - 1
            For j = 0 To hl2.rgl.Count - 1
                c2 = jcal_ktn(hl1.rgl(i).x1, hl1.rgl(i).y1, hl1.rgl(i).x2, hl1.rgl(i).y2,
                         hl2.rgl(j).x1, hl2.rgl(j).y1, hl2.rgl(j).x2, hl2.rgl(j).y2, xpos, ypos)
                If c2 = 0 Then
                    hz.rgx = xpos
                    hz.rgy = ypos
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs the same four searches as hari_ktn on the tlsl and trgl lists of HariLine3D, using only
    ''' their x and y coordinates.
    ''' </summary>
    Sub han_ktn(hl1 As HariLine3D, hl2 As HariLine3D, ByRef hz As HZahyou)
        Dim c2 As Integer
        Dim xpos, ypos As Double

        xpos = 0.0
        ypos = 0.0
        For i = 0 To hl1.tlsl.Count - 1
            For j = 0 To hl2.tlsl.Count - 1
                c2 = jcal_ktn(hl1.tlsl(i).x1, hl1.tlsl(i).y1, hl1.tlsl(i).x2, hl1.tlsl(i).y2,
                         hl2.tlsl(j).x1, hl2.tlsl(j).y1, hl2.tlsl(j).x2, hl2.tlsl(j).y2, xpos, ypos)
                If c2 = 0 Then
                    hz.lsx = xpos
                    hz.lsy = ypos
                    Exit For
                End If
            Next
        Next


        For i = 0 To hl1.tlsl.Count - 1
            For j = 0 To hl2.trgl.Count - 1
                c2 = jcal_ktn(hl1.tlsl(i).x1, hl1.tlsl(i).y1, hl1.tlsl(i).x2, hl1.tlsl(i).y2,
                         hl2.trgl(j).x1, hl2.trgl(j).y1, hl2.trgl(j).x2, hl2.trgl(j).y2, xpos, ypos)
                If c2 = 0 Then
                    hz.lgx = xpos
                    hz.lgy = ypos
                    Exit For
                End If
            Next
        Next

        For i = 0 To hl1.trgl.Count - 1
            For j = 0 To hl2.tlsl.Count - 1
                c2 = jcal_ktn(hl1.trgl(i).x1, hl1.trgl(i).y1, hl1.trgl(i).x2, hl1.trgl(i).y2,
                         hl2.tlsl(j).x1, hl2.tlsl(j).y1, hl2.tlsl(j).x2, hl2.tlsl(j).y2, xpos, ypos)
                If c2 = 0 Then
                    hz.rsx = xpos
                    hz.rsy = ypos
                    Exit For
                End If
            Next
        Next

        For i = 0 To hl1.trgl.Count - 1
            For j = 0 To hl2.trgl.Count - 1
                c2 = jcal_ktn(hl1.trgl(i).x1, hl1.trgl(i).y1, hl1.trgl(i).x2, hl1.trgl(i).y2,
                         hl2.trgl(j).x1, hl2.trgl(j).y1, hl2.trgl(j).x2, hl2.trgl(j).y2, xpos, ypos)
                If c2 = 0 Then
                    hz.rgx = xpos
                    hz.rgy = ypos
                    Exit For
                End If
            Next
        Next
    End Sub

    '3D用
    Sub han_ktn2(hl1 As HariLine3D, l As Line, sw As Integer, ByRef h() As Double)
        ' Intersects the 2D line l with the top and bottom polylines of each side of hl1. The
        ' polylines are projected onto x–z when sw is 0 and onto y–z otherwise. h(0) receives top
        ' minus bottom for the tlsl/blsl pair and h(1) for the trgl/brgl pair, so h needs at least
        ' two elements.
        Dim y1, z1, y2, z2 As Double

        y1 = 0.0 : z1 = 0.0 : y2 = 0.0 : z2 = 0.0

        'シリンダーの時
        If sw = 0 Then
            '上半円
            For j = 0 To hl1.tlsl.Count - 1
                ' jcal_ktn writes y1 and z1 for every non-parallel segment. When no segment
                ' crosses within range, the value from the last tested segment remains; the same
                ' holds for y2 and z2, and those values carry into the next pair's search.
                If jcal_ktn(hl1.tlsl(j).x1, hl1.tlsl(j).z1, hl1.tlsl(j).x2, hl1.tlsl(j).z2, l.x1, l.y1, l.x2, l.y2, y1, z1) = 0 Then
                    Exit For
                End If
            Next

            '下半円
            For j = 0 To hl1.blsl.Count - 1
                If jcal_ktn(hl1.blsl(j).x1, hl1.blsl(j).z1, hl1.blsl(j).x2, hl1.blsl(j).z2, l.x1, l.y1, l.x2, l.y2, y2, z2) = 0 Then
                    Exit For
                End If
            Next
            h(0) = z1 - z2

            '上半円
            For j = 0 To hl1.trgl.Count - 1
                If jcal_ktn(hl1.trgl(j).x1, hl1.trgl(j).z1, hl1.trgl(j).x2, hl1.trgl(j).z2, l.x1, l.y1, l.x2, l.y2, y1, z1) = 0 Then
                    Exit For
                End If
            Next

            '下半円
            For j = 0 To hl1.brgl.Count - 1
                If jcal_ktn(hl1.brgl(j).x1, hl1.brgl(j).z1, hl1.brgl(j).x2, hl1.brgl(j).z2, l.x1, l.y1, l.x2, l.y2, y2, z2) = 0 Then
                    Exit For
                End If
            Next
            h(1) = z1 - z2
        Else

            '各交点の対毎のスパンを求める
            '上半円
            For j = 0 To hl1.tlsl.Count - 1
                If jcal_ktn(hl1.tlsl(j).y1, hl1.tlsl(j).z1, hl1.tlsl(j).y2, hl1.tlsl(j).z2, l.x1, l.y1, l.x2, l.y2, y1, z1) = 0 Then
                    Exit For
                End If
            Next

            '下半円
            For j = 0 To hl1.blsl.Count - 1
                If jcal_ktn(hl1.blsl(j).y1, hl1.blsl(j).z1, hl1.blsl(j).y2, hl1.blsl(j).z2, l.x1, l.y1, l.x2, l.y2, y2, z2) = 0 Then
                    Exit For
                End If
            Next
            h(0) = z1 - z2

            '上半円
            For j = 0 To hl1.trgl.Count - 1
                If jcal_ktn(hl1.trgl(j).y1, hl1.trgl(j).z1, hl1.trgl(j).y2, hl1.trgl(j).z2, l.x1, l.y1, l.x2, l.y2, y1, z1) = 0 Then
                    Exit For
                End If
            Next

            '下半円
            For j = 0 To hl1.brgl.Count - 1
                If jcal_ktn(hl1.brgl(j).y1, hl1.brgl(j).z1, hl1.brgl(j).y2, hl1.brgl(j).z2, l.x1, l.y1, l.x2, l.y2, y2, z2) = 0 Then
                    Exit For
                End If
            Next
            h(1) = z1 - z2
        End If
    End Sub

    ''' <summary>
    ''' 3D用
    ''' 断面用(左回り端末、右回り)
    ''' </summary>
    Sub han_ktn3(hl1 As HariLine3D, l As Line, sw As Integer, ByRef h() As Double)
        ' Runs the same searches as han_ktn2 but keeps the heights instead of their differences:
        ' h(0) and h(1) from tlsl and blsl, h(2) and h(3) from trgl and brgl, so h needs at least
        ' four elements. Top 3.0 and bottom 1.0 give h(0) = 3.0 and h(1) = 1.0, where han_ktn2
        ' would store 2.0.
        Dim y1, z1, y2, z2 As Double

        y1 = 0.0 : z1 = 0.0 : y2 = 0.0 : z2 = 0.0

        'シリンダーの時
        If sw = 0 Then
            '上半円
            For j = 0 To hl1.tlsl.Count - 1
                If jcal_ktn(hl1.tlsl(j).x1, hl1.tlsl(j).z1, hl1.tlsl(j).x2, hl1.tlsl(j).z2, l.x1, l.y1, l.x2, l.y2, y1, z1) = 0 Then
                    Exit For
                End If
            Next

            '下半円
            For j = 0 To hl1.blsl.Count - 1
                If jcal_ktn(hl1.blsl(j).x1, hl1.blsl(j).z1, hl1.blsl(j).x2, hl1.blsl(j).z2, l.x1, l.y1, l.x2, l.y2, y2, z2) = 0 Then
                    Exit For
                End If
            Next
            h(0) = z1
            h(1) = z2

            '上半円
            For j = 0 To hl1.trgl.Count - 1
                If jcal_ktn(hl1.trgl(j).x1, hl1.trgl(j).z1, hl1.trgl(j).x2, hl1.trgl(j).z2, l.x1, l.y1, l.x2, l.y2, y1, z1) = 0 Then
                    Exit For
                End If
            Next

            '下半円
            For j = 0 To hl1.brgl.Count - 1
                If jcal_ktn(hl1.brgl(j).x1, hl1.brgl(j).z1, hl1.brgl(j).x2, hl1.brgl(j).z2, l.x1, l.y1, l.x2, l.y2, y2, z2) = 0 Then
                    Exit For
                End If
            Next
            h(2) = z1
            h(3) = z2
        Else

            '各交点の対毎のスパンを求める
            '上半円
            For j = 0 To hl1.tlsl.Count - 1
                If jcal_ktn(hl1.tlsl(j).y1, hl1.tlsl(j).z1, hl1.tlsl(j).y2, hl1.tlsl(j).z2, l.x1, l.y1, l.x2, l.y2, y1, z1) = 0 Then
                    Exit For
                End If
            Next

            '下半円
            For j = 0 To hl1.blsl.Count - 1
                If jcal_ktn(hl1.blsl(j).y1, hl1.blsl(j).z1, hl1.blsl(j).y2, hl1.blsl(j).z2, l.x1, l.y1, l.x2, l.y2, y2, z2) = 0 Then
                    Exit For
                End If
            Next
            h(0) = z1
            h(1) = z2

            '上半円
            For j = 0 To hl1.trgl.Count - 1
                If jcal_ktn(hl1.trgl(j).y1, hl1.trgl(j).z1, hl1.trgl(j).y2, hl1.trgl(j).z2, l.x1, l.y1, l.x2, l.y2, y1, z1) = 0 Then
                    Exit For
                End If
            Next

            '下半円
            For j = 0 To hl1.brgl.Count - 1
                If jcal_ktn(hl1.brgl(j).y1, hl1.brgl(j).z1, hl1.brgl(j).y2, hl1.brgl(j).z2, l.x1, l.y1, l.x2, l.y2, y2, z2) = 0 Then
                    Exit For
                End If
            Next
            h(2) = z1
            h(3) = z2
        End If


    End Sub

    ''' <summary>
    ''' Rotates (xb, yb) in place about (xa, ya) by angle in degrees, counterclockwise for a
    ''' positive angle. Centre (0,0), point (1,0) and 90 give (0,1) up to rounding. The results go
    ''' to temporaries first because both formulas need the old xb and yb.
    ''' </summary>
    Sub XYRotate(xa As Double, ya As Double, ByRef xb As Double,
                 ByRef yb As Double, angle As Double)
        Dim x1, y1 As Double
        x1 = (xb - xa) * Math.Cos(angle * Math.PI / 180) - (yb - ya) * Math.Sin(angle * Math.PI / 180) + xa
        y1 = (xb - xa) * Math.Sin(angle * Math.PI / 180) + (yb - ya) * Math.Cos(angle * Math.PI / 180) + ya
        xb = x1
        yb = y1
    End Sub
    ''' <summary>
    ''' Same rotation in the x–z plane, about (xa, za); a positive angle turns the +x direction
    ''' toward +z.
    ''' </summary>
    Sub XZRotate(xa As Double, za As Double, ByRef xb As Double, ByRef zb As Double, angle As Double)
        Dim x1, z1 As Double
        x1 = (xb - xa) * Math.Cos(angle * Math.PI / 180) - (zb - za) * Math.Sin(angle * Math.PI / 180) + xa
        z1 = (xb - xa) * Math.Sin(angle * Math.PI / 180) + (zb - za) * Math.Cos(angle * Math.PI / 180) + za
        xb = x1
        zb = z1
    End Sub

    ''' <summary>
    ''' grad is a percentage, and tan(atan(g)) returns g, so the result matches cal_grad_simple up
    ''' to rounding. xa 0, xb 50 and grad 2 give zh = 1; zh is negative when xb &lt; xa.
    ''' </summary>
    Sub cal_grad(xa As Double, xb As Double, grad As Double, ByRef zh As Double)
        Dim kat As Double
        '勾配の傾きを求める
        kat = Math.Atan(grad / 100)
        zh = (xb - xa) * Math.Tan(kat)
    End Sub

    Sub cal_grad_simple(xa As Double, xb As Double, grad As Double, ByRef zh As Double)
        zh = (xb - xa) * (grad / 100)
    End Sub

    ''' <summary>
    ''' Excel形式の列の名称を求める
    ''' </summary>
    ''' <param name="n">列数</param>
    ''' <returns>列名</returns>
    Function n2column(n As Integer) As String
        ' Gives letters for 1 to 702, that is A to ZZ. n = 27 gives n1 = 1, n2 = 1 and "AA", and n
        ' = 702 gives n1 = 26, n2 = 26 and "ZZ". n2 runs 1..26 because Mod is applied before
        ' adding 1.
        Dim n1, n2 As Integer
        Dim ret As String = ""
        n1 = (n - 1) \ 26
        n2 = (n - 1) Mod 26 + 1
        If n1 <> 0 Then
            ret = String.Format("{0:c}{1:c}", Chr(64 + n1), Chr(64 + n2))
        Else
            ret = String.Format("{0:c}", Chr(64 + n2))
        End If
        Return ret
    End Function


    ''' <summary>
    ''' 四面体の体積を求める関数
    ''' </summary>
    ''' <param name="a">四面体の座標１</param>
    ''' <param name="b">四面体の座標２</param>
    ''' <param name="c">四面体の座標３</param>
    ''' <param name="z">四面体の座標４</param>
    ''' <returns>四面体の体積(m3)</returns>
    Function cal_tetrahedron(a As Vector3d, b As Vector3d, c As Vector3d, z As Vector3d) As Double
        ' The volume is signed: the determinant of the edge vectors from z to a, b and c, divided
        ' by 6. a=(1,0,0), b=(0,1,0), c=(0,0,1) with z at the origin give 1/6, and swapping any
        ' two of a, b, c gives −1/6.
        Dim x1, x2, x3 As Vector3d

        x1 = New Vector3d(a.X - z.X, a.Y - z.Y, a.Z - z.Z)
        x2 = New Vector3d(b.X - z.X, b.Y - z.Y, b.Z - z.Z)
        x3 = New Vector3d(c.X - z.X, c.Y - z.Y, c.Z - z.Z)

        Return (x1.Y * x2.Z * x3.X +
            x1.Z * x2.X * x3.Y +
            x1.X * x2.Y * x3.Z -
            x1.Z * x2.Y * x3.X -
            x1.X * x2.Z * x3.Y -
            x1.Y * x2.X * x3.Z) / 6

    End Function

    ''' <summary>
    ''' 四面体の重心座標を求める関数
    ''' </summary>
    ''' <param name="a">四面体の座標１</param>
    ''' <param name="b">四面体の座標２</param>
    ''' <param name="c">四面体の座標３</param>
    ''' <param name="z">四面体の座標４</param>
    ''' <returns>四面体の重心座標</returns>
    Function cal_tetrahedron_G(a As Vector3d, b As Vector3d, c As Vector3d, z As Vector3d) As Vector3d
        ' The mean of the four vertices, which is the centre of mass of a solid tetrahedron of
        ' uniform density.
        Return (a + b + c + z) / 4
    End Function
End Module
End Namespace
