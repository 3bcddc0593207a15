Option Strict Off
Option Explicit On

Imports System.Math

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the solids for each bay i and span j from the four corner records whz(i)(j)(0..3),
    ''' using px/py/pz and rax/ray/raz of each. Every solid goes into Item on layer layerKAKU. A
    ''' part is skipped when its extent is not above EPS in each checked direction. When rck.hrac or
    ''' rck.hpc is zero or below, the loops do not run and Item is left unchanged.
    ''' </summary>
    Public Sub createKakuhuku()
        ' The four locals are read once, before the loops. LengthUnit is held as a Double, so
        ' every coordinate in the method is divided by the same number. If LengthUnit is 0, the
        ' Double divisions below give infinities or NaN instead of raising an exception.
        Dim rck As RCKihon = RCData.rck, hr As Hari = RCData.hr, LengthUnit As Double = PltParts.LengthUnit, Item As List(Of ElementInfo) = PltParts.Item
        '斜め方杖を作成する
        For i As Integer = 0 To rck.hrac - 1
            ' whz is read as whz(i)(j)(k) with k from 0 to 3. So whz needs at least rck.hrac rows,
            ' each with rck.hpc entries of four corner records, and hr.hk.hkra needs rck.hrac
            ' entries. The hkSW switch is tested inside both loops but depends on neither i nor j,
            ' so one call uses a single mode for every bay and span.
            For j As Integer = 0 To rck.hpc - 1
                ' With hkSW = 0, every span of bay i reads its sizes from hkp(0). Otherwise span j
                ' reads hkp(j), so hkra(i).hkp then needs at least rck.hpc entries.
                If hr.hk.hkSW = 0 Then
                    ' A bay whose kh is below EPS gets no solids at all, because every solid below
                    ' hangs kh under the points' pz.
                    If Not (hr.hk.hkra(i).hkp(0).kh < EPS) Then
                        ' kk = 0 builds a widened outline from p1..p4. Any other kk builds the
                        ' solids straight from the corner points and adds the end members and the
                        ' top faces.
                        If hr.hk.hkra(i).hkp(0).kk = 0 Then
                            '角度がない場合
                            '①外観（外側）
                            Dim p1 As New XYZElement, p2 As New XYZElement, p3 As New XYZElement, p4 As New XYZElement
                            ' Both margins are assigned on the next lines before any point reads
                            ' them, so nothing from the previous span reaches this outline.
                            Dim pux1, puy1 As Double
                            ' Half the difference between ks and the X distance from corner 0 to
                            ' corner 2, applied on both sides so the outline stays centred.
                            ' Example: ks = 500 with corners 300 apart gives pux1 = 100, so p1.X =
                            ' px0 - 100 and p3.X = px2 + 100. When ks is narrower than the
                            ' corners, pux1 is negative and the outline moves inward.
                            pux1 = (hr.hk.hkra(i).hkp(0).ks - Abs(whz(i)(j)(2).px - whz(i)(j)(0).px)) / 2
                            ' Same rule in Y, with kg measured against the distance between the
                            ' ray of corners 0 and 1. p1 and p3 move up by puy1 and p2 and p4 move
                            ' down. The margin is measured on ray, while the corner ring of the
                            ' prism below uses py.
                            puy1 = (hr.hk.hkra(i).hkp(0).kg - Abs(whz(i)(j)(0).ray - whz(i)(j)(1).ray)) / 2
                            ' p1 is corner 0 moved by pux1 toward smaller X and by puy1 toward
                            ' larger Y. Example: corner 0 ray 1200, corner 1 ray 800 and kg 600
                            ' give puy1 = (600 - 400) / 2 = 100. Then p1.Y = 1300 and p2.Y = 700,
                            ' so the outline's Y width becomes exactly kg.
                            p1.X = whz(i)(j)(0).px - pux1
                            p1.Y = whz(i)(j)(0).ray + puy1
                            ' Each of p1..p4 sits kh under its corner's pz, so this outline forms
                            ' the lower ring of the front solid.
                            p1.Z = whz(i)(j)(0).pz - hr.hk.hkra(i).hkp(0).kh
                            ' p2 is corner 1 moved toward smaller X by pux1 and toward smaller Y
                            ' by puy1. This is the opposite Y direction to p1, so a positive
                            ' margin spreads the pair apart and a negative one draws them
                            ' together.
                            p2.X = whz(i)(j)(1).px - pux1
                            p2.Y = whz(i)(j)(1).ray - puy1
                            p2.Z = whz(i)(j)(1).pz - hr.hk.hkra(i).hkp(0).kh
                            ' p3 and p4 move toward larger X by pux1, the mirror of p1 and p2, so
                            ' the outline grows by the same amount on both X sides. In Y, p3
                            ' follows p1 and p4 follows p2.
                            p3.X = whz(i)(j)(2).px + pux1
                            p3.Y = whz(i)(j)(2).ray + puy1
                            p3.Z = whz(i)(j)(2).pz - hr.hk.hkra(i).hkp(0).kh
                            p4.X = whz(i)(j)(3).px + pux1
                            p4.Y = whz(i)(j)(3).ray - puy1
                            ' All four widened points use the same kh, so the lower ring keeps the
                            ' height differences between the corners' pz values.
                            p4.Z = whz(i)(j)(3).pz - hr.hk.hkra(i).hkp(0).kh

                            '前面
                            Dim sl1 As New CPrism34
                            ' Each of cgr11..cgr18 receives the cal_grad value for one vertex X.
                            ' Every Z adds the value computed from that same vertex's X, so the
                            ' solid follows the slope along X. Two vertices with different X must
                            ' not share a cgr value.
                            Dim cgr11, cgr12, cgr13, cgr14, cgr15, cgr16, cgr17, cgr18 As Double
                            ' cgr11 to cgr14 are taken at the widened X values and cgr15 to cgr18
                            ' at the corner px values. When pux1 is not zero, p1 and corner 0 have
                            ' different X, so each needs its own call rather than sharing one
                            ' result.
                            cal_grad(0, p1.X, rck.js, cgr11)
                            cal_grad(0, p2.X, rck.js, cgr12)
                            cal_grad(0, p3.X, rck.js, cgr13)
                            cal_grad(0, p4.X, rck.js, cgr14)
                            ' The corner calls use px, the same X the corner vertices are placed
                            ' at below, not rax.
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr15)
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr16)
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr17)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr18)
                            ' Every coordinate and sweep length is divided by LengthUnit as it is
                            ' stored. A value stored without this division would be off by that
                            ' factor against the rest of the model.
                            sl1.Pnt(0).X = p2.X / LengthUnit
                            ' Pnt(0) is p2, the lower widened point at the small-X end. Ring one
                            ' then runs p4 (lower, large X), corner 3 (upper, large X) and corner
                            ' 1 (upper, small X). That walks around the outline instead of across
                            ' it, so swapping Pnt(1) and Pnt(2) would make its edges cross.
                            sl1.Pnt(0).Y = p2.Y / LengthUnit
                            ' p2.Z already sits kh under corner 1's pz, and cgr12 is added on top
                            ' of that. Example: pz 3000, kh 200 and a cgr12 of 15 give (2800 + 15)
                            ' / LengthUnit.
                            sl1.Pnt(0).Z = (p2.Z + cgr12) / LengthUnit
                            sl1.Pnt(1).X = p4.X / LengthUnit
                            sl1.Pnt(1).Y = p4.Y / LengthUnit
                            sl1.Pnt(1).Z = (p4.Z + cgr14) / LengthUnit
                            ' Corner vertices take Y from py, while the widened vertices take it
                            ' from ray plus or minus puy1. So the upper and lower edges of a ring
                            ' can lie at different Y.
                            sl1.Pnt(2).X = whz(i)(j)(3).px / LengthUnit
                            sl1.Pnt(2).Y = whz(i)(j)(3).py / LengthUnit
                            sl1.Pnt(2).Z = (whz(i)(j)(3).pz + cgr18) / LengthUnit
                            sl1.Pnt(3).X = whz(i)(j)(1).px / LengthUnit
                            sl1.Pnt(3).Y = whz(i)(j)(1).py / LengthUnit
                            sl1.Pnt(3).Z = (whz(i)(j)(1).pz + cgr16) / LengthUnit
                            ' Pnt(4) opens ring two with p1, the partner of p2 at index 0. Indexes
                            ' 4 to 7 repeat the ring-one pattern on the corner 0/2 side: widened
                            ' points first, then corner 2, then corner 0.
                            sl1.Pnt(4).X = p1.X / LengthUnit
                            sl1.Pnt(4).Y = p1.Y / LengthUnit
                            sl1.Pnt(4).Z = (p1.Z + cgr11) / LengthUnit
                            sl1.Pnt(5).X = p3.X / LengthUnit
                            sl1.Pnt(5).Y = p3.Y / LengthUnit
                            sl1.Pnt(5).Z = (p3.Z + cgr13) / LengthUnit
                            sl1.Pnt(6).X = whz(i)(j)(2).px / LengthUnit
                            sl1.Pnt(6).Y = whz(i)(j)(2).py / LengthUnit
                            sl1.Pnt(6).Z = (whz(i)(j)(2).pz + cgr17) / LengthUnit
                            sl1.Pnt(7).X = whz(i)(j)(0).px / LengthUnit
                            sl1.Pnt(7).Y = whz(i)(j)(0).py / LengthUnit
                            sl1.Pnt(7).Z = (whz(i)(j)(0).pz + cgr15) / LengthUnit
                            ' The points form two rings of mPnt each, with point k paired with
                            ' point k + mPnt. Ring one is p2, p4, corner 3 and corner 1; ring two
                            ' is the matching p1, p3, corner 2 and corner 0. mPnt is half of nPnt
                            ' in every solid in this method. Reordering one ring without the other
                            ' twists the solid.
                            sl1.nPnt = 8
                            sl1.mPnt = 4
                            ' Every prism and swept member built in this method is placed on
                            ' layerKAKU, so none of them can be told apart by layer.
                            sl1.LayerNo = layerKAKU.No
                            ' The same -1, -1, -1 and alpha 1 are set on every element built here.
                            ' A colour change has to be repeated at each of these assignments
                            ' throughout the method.
                            sl1.cR = -1
                            sl1.cG = -1
                            sl1.cB = -1
                            sl1.cA = 1
                            ' The solid is kept only if at least one X edge runs positive by more
                            ' than EPS and at least one Y edge does. Both tests take differences
                            ' in one direction only. So corners 2 and 3 must lie at larger X than
                            ' corners 0 and 1, and corners 0 and 2 at larger Y than corners 1 and
                            ' 3. With reversed corners the solid is dropped, not flipped. Example:
                            ' if all four X differences are 0, nothing is added.
                            If p4.X - p2.X > EPS Or whz(i)(j)(3).px - whz(i)(j)(1).px > EPS Or p3.X - p1.X > EPS Or whz(i)(j)(2).px - whz(i)(j)(0).px > EPS Then
                                ' This Y test is reached only when the X test above has passed.
                                ' Both tests use Or, so a single qualifying edge is enough in each
                                ' direction.
                                If p1.Y - p2.Y > EPS Or whz(i)(j)(2).py - whz(i)(j)(3).py > EPS Or p3.Y - p4.Y > EPS Or whz(i)(j)(0).py - whz(i)(j)(1).py > EPS Then
                                    ' At most one front solid is added per span. When either test
                                    ' fails, the filled instance is left behind when sl1 is
                                    ' reassigned below.
                                    Item.Add(sl1)
                                End If
                            End If

                            ' A new instance is made for each solid, so no point or count from the
                            ' previous solid carries into this one.
                            sl1 = New CPrism34
                            ' The cgr variables are recalculated for this solid's own X values
                            ' before any Z is built. Values left over from the front solid would
                            ' not match these vertices.
                            cal_grad(0, p1.X, rck.js, cgr11)
                            cal_grad(0, p2.X, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr13)
                            ' cgr14 is taken at corner 0's rax, not its px, because the ra vertex
                            ' of ring two is placed at rax.
                            cal_grad(0, whz(i)(j)(0).rax, rck.js, cgr14)
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr15)
                            cal_grad(0, whz(i)(j)(1).rax, rck.js, cgr16)
                            ' This side solid reuses p2 and corner 1 from the front solid's ring
                            ' one and p1 and corner 0 from its ring two. So the two solids meet
                            ' along the edges p2 to corner 1 and p1 to corner 0.
                            sl1.Pnt(0).X = p2.X / LengthUnit
                            sl1.Pnt(0).Y = p2.Y / LengthUnit
                            sl1.Pnt(0).Z = (p2.Z + cgr12) / LengthUnit
                            ' After p2, ring one goes to corner 1 at its pz and then to corner 1's
                            ' ra point at raz. This makes the triangle close between the widened
                            ' lower point, the corner top and the ra point.
                            sl1.Pnt(1).X = whz(i)(j)(1).px / LengthUnit
                            sl1.Pnt(1).Y = whz(i)(j)(1).py / LengthUnit
                            sl1.Pnt(1).Z = (whz(i)(j)(1).pz + cgr15) / LengthUnit
                            ' The ra vertex takes rax, ray and raz together, and the corner vertex
                            ' takes px, py and pz together. Mixing the two sets within one point
                            ' would place it off both.
                            sl1.Pnt(2).X = whz(i)(j)(1).rax / LengthUnit
                            sl1.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                            sl1.Pnt(2).Z = (whz(i)(j)(1).raz + cgr16) / LengthUnit
                            sl1.Pnt(3).X = p1.X / LengthUnit
                            sl1.Pnt(3).Y = p1.Y / LengthUnit
                            sl1.Pnt(3).Z = (p1.Z + cgr11) / LengthUnit
                            ' Ring two keeps ring one's order, with p1 at index 3, corner 0 at 4
                            ' and corner 0's ra point at 5, so index k pairs with k + 3.
                            sl1.Pnt(4).X = whz(i)(j)(0).px / LengthUnit
                            sl1.Pnt(4).Y = whz(i)(j)(0).py / LengthUnit
                            sl1.Pnt(4).Z = (whz(i)(j)(0).pz + cgr13) / LengthUnit
                            sl1.Pnt(5).X = whz(i)(j)(0).rax / LengthUnit
                            sl1.Pnt(5).Y = whz(i)(j)(0).ray / LengthUnit
                            sl1.Pnt(5).Z = (whz(i)(j)(0).raz + cgr14) / LengthUnit
                            sl1.nPnt = 6
                            ' Six points in two rings of three. Ring one is p2, corner 1 and
                            ' corner 1's ra point; ring two is p1, corner 0 and corner 0's ra
                            ' point.
                            sl1.mPnt = 3
                            sl1.LayerNo = layerKAKU.No
                            sl1.cR = -1
                            sl1.cG = -1
                            sl1.cB = -1
                            sl1.cA = 1
                            ' Kept only if some X span between the p points and the ra points of
                            ' corners 0 and 1 is above EPS, which means the ra points lie at
                            ' smaller X. The second test needs a positive drop from the 0 side to
                            ' the 1 side.
                            If p2.X - whz(i)(j)(1).rax > EPS Or whz(i)(j)(1).px - whz(i)(j)(1).rax > EPS Or p1.X - whz(i)(j)(0).rax > EPS Or whz(i)(j)(1).px - whz(i)(j)(0).rax > EPS Then
                                ' This Y test is checked only after the X test has passed, and any
                                ' one of its three differences above EPS is enough.
                                If p1.Y - p2.Y > EPS Or whz(i)(j)(0).px - whz(i)(j)(1).px > EPS Or whz(i)(j)(0).rax - whz(i)(j)(1).rax > EPS Then
                                    ' At most one 0/1 side solid is added per span. It is left out
                                    ' whenever its X test or its Y test fails.
                                    Item.Add(sl1)
                                End If
                            End If

                            ' Mirror of the previous solid on the corner 2/3 side. Here the ra
                            ' points are expected at larger X than p3, p4 and the corner points.
                            sl1 = New CPrism34
                            cal_grad(0, p3.X, rck.js, cgr11)
                            ' The inputs mirror the 0/1 side solid: p3 and p4 take the place of p1
                            ' and p2, and corners 2 and 3 take the place of corners 0 and 1.
                            cal_grad(0, p4.X, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(2).rax, rck.js, cgr14)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr15)
                            cal_grad(0, whz(i)(j)(3).rax, rck.js, cgr16)
                            ' Ring one is p4, then corner 3's ra point, then corner 3, so the ra
                            ' and corner vertices come in the opposite order to the 0/1 side
                            ' solid. Ring two at indexes 3 to 5 uses the same swapped order, so
                            ' the pairs still match.
                            sl1.Pnt(0).X = p4.X / LengthUnit
                            sl1.Pnt(0).Y = p4.Y / LengthUnit
                            sl1.Pnt(0).Z = (p4.Z + cgr12) / LengthUnit
                            ' The ra vertex pairs with cgr16, taken at corner 3's rax. The corner
                            ' vertex after it pairs with cgr15, taken at corner 3's px.
                            sl1.Pnt(1).X = whz(i)(j)(3).rax / LengthUnit
                            sl1.Pnt(1).Y = whz(i)(j)(3).ray / LengthUnit
                            sl1.Pnt(1).Z = (whz(i)(j)(3).raz + cgr16) / LengthUnit
                            sl1.Pnt(2).X = whz(i)(j)(3).px / LengthUnit
                            sl1.Pnt(2).Y = whz(i)(j)(3).py / LengthUnit
                            sl1.Pnt(2).Z = (whz(i)(j)(3).pz + cgr15) / LengthUnit
                            sl1.Pnt(3).X = p3.X / LengthUnit
                            sl1.Pnt(3).Y = p3.Y / LengthUnit
                            sl1.Pnt(3).Z = (p3.Z + cgr11) / LengthUnit
                            sl1.Pnt(4).X = whz(i)(j)(2).rax / LengthUnit
                            sl1.Pnt(4).Y = whz(i)(j)(2).ray / LengthUnit
                            sl1.Pnt(4).Z = (whz(i)(j)(2).raz + cgr14) / LengthUnit
                            sl1.Pnt(5).X = whz(i)(j)(2).px / LengthUnit
                            sl1.Pnt(5).Y = whz(i)(j)(2).py / LengthUnit
                            sl1.Pnt(5).Z = (whz(i)(j)(2).pz + cgr13) / LengthUnit
                            ' Six points in two rings of three, as on the 0/1 side.
                            sl1.nPnt = 6
                            sl1.mPnt = 3
                            sl1.LayerNo = layerKAKU.No
                            sl1.cR = -1
                            sl1.cG = -1
                            sl1.cB = -1
                            sl1.cA = 1
                            ' The X tests are reversed against the 0/1 side: here rax must exceed
                            ' the other X by more than EPS.
                            If whz(i)(j)(3).rax - p4.X > EPS Or whz(i)(j)(3).rax - whz(i)(j)(3).px > EPS Or whz(i)(j)(2).rax - p3.X > EPS Or whz(i)(j)(2).rax - whz(i)(j)(2).px > EPS Then
                                If p3.Y - p4.Y > EPS Or whz(i)(j)(2).px - whz(i)(j)(3).px > EPS Or whz(i)(j)(2).rax - whz(i)(j)(3).rax > EPS Then
                                    Item.Add(sl1)
                                End If
                            End If

                        Else
                            '角度がある場合
                            Dim sl3 As New CPrism34
                            ' No widening in this branch. Each solid runs from the corner's pz
                            ' down to pz - kh, and both points of a pair get the same cal_grad
                            ' offset because they share X.
                            Dim cgr11, cgr12, cgr13, cgr14 As Double
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr11)
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr14)
                            ' Unlike the kk = 0 front solid, the two rings here are the top face
                            ' at pz and the same face kh lower. So this prism is extruded straight
                            ' down rather than across in Y.
                            sl3.Pnt(0).X = whz(i)(j)(0).px / LengthUnit
                            sl3.Pnt(0).Y = whz(i)(j)(0).py / LengthUnit
                            sl3.Pnt(0).Z = (whz(i)(j)(0).pz + cgr11) / LengthUnit
                            sl3.Pnt(1).X = whz(i)(j)(1).px / LengthUnit
                            sl3.Pnt(1).Y = whz(i)(j)(1).py / LengthUnit
                            sl3.Pnt(1).Z = (whz(i)(j)(1).pz + cgr12) / LengthUnit
                            ' Ring order is corner 0, 1, 3, 2. Corners 0 and 1 sit at small X and
                            ' corners 3 and 2 at large X, so the quadrilateral is walked around
                            ' its edge. Listing 0, 1, 2, 3 instead would make its sides cross.
                            sl3.Pnt(2).X = whz(i)(j)(3).px / LengthUnit
                            sl3.Pnt(2).Y = whz(i)(j)(3).py / LengthUnit
                            sl3.Pnt(2).Z = (whz(i)(j)(3).pz + cgr14) / LengthUnit
                            sl3.Pnt(3).X = whz(i)(j)(2).px / LengthUnit
                            sl3.Pnt(3).Y = whz(i)(j)(2).py / LengthUnit
                            sl3.Pnt(3).Z = (whz(i)(j)(2).pz + cgr13) / LengthUnit
                            sl3.Pnt(4).X = whz(i)(j)(0).px / LengthUnit
                            sl3.Pnt(4).Y = whz(i)(j)(0).py / LengthUnit
                            ' Lower ring: same X and Y as ring one, kh lower.
                            sl3.Pnt(4).Z = (whz(i)(j)(0).pz - hr.hk.hkra(i).hkp(0).kh + cgr11) / LengthUnit
                            ' Each lower vertex reuses its own corner's offset, because it sits at
                            ' the same X as the top vertex above it.
                            sl3.Pnt(5).X = whz(i)(j)(1).px / LengthUnit
                            sl3.Pnt(5).Y = whz(i)(j)(1).py / LengthUnit
                            sl3.Pnt(5).Z = (whz(i)(j)(1).pz - hr.hk.hkra(i).hkp(0).kh + cgr12) / LengthUnit
                            sl3.Pnt(6).X = whz(i)(j)(3).px / LengthUnit
                            sl3.Pnt(6).Y = whz(i)(j)(3).py / LengthUnit
                            sl3.Pnt(6).Z = (whz(i)(j)(3).pz - hr.hk.hkra(i).hkp(0).kh + cgr14) / LengthUnit
                            sl3.Pnt(7).X = whz(i)(j)(2).px / LengthUnit
                            sl3.Pnt(7).Y = whz(i)(j)(2).py / LengthUnit
                            sl3.Pnt(7).Z = (whz(i)(j)(2).pz - hr.hk.hkra(i).hkp(0).kh + cgr13) / LengthUnit

                            ' Eight points in rings of four, the same counts as the kk = 0 front
                            ' solid, but here ring one is the top face and ring two the bottom
                            ' face.
                            sl3.nPnt = 8
                            sl3.mPnt = 4
                            sl3.LayerNo = layerKAKU.No
                            sl3.cR = -1
                            sl3.cG = -1
                            sl3.cB = -1
                            sl3.cA = 1

                            ' Only the corner points decide here. The X test needs corner 2 or 3
                            ' beyond corner 0 or 1. The Y test needs corner 0 or 2 above corner 1
                            ' or 3.
                            If whz(i)(j)(2).px - whz(i)(j)(0).px > EPS Or whz(i)(j)(3).px - whz(i)(j)(1).px > EPS Then
                                If whz(i)(j)(0).py - whz(i)(j)(1).py > EPS Or whz(i)(j)(2).py - whz(i)(j)(3).py > EPS Then
                                    ' Added only when both corner tests pass; otherwise this
                                    ' instance is left behind when sl3 is reassigned.
                                    Item.Add(sl3)
                                End If
                            End If

                            ' Side solid between each corner and its ra point on the 0/1 side, kh
                            ' deep.
                            sl3 = New CPrism34
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr11)
                            cal_grad(0, whz(i)(j)(0).rax, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(1).rax, rck.js, cgr14)
                            ' Top ring: corner 0, its ra point, corner 1's ra point, corner 1.
                            ' This walks around the strip between the corner edge and the ra edge
                            ' instead of crossing it.
                            sl3.Pnt(0).X = whz(i)(j)(0).px / LengthUnit
                            sl3.Pnt(0).Y = whz(i)(j)(0).py / LengthUnit
                            sl3.Pnt(0).Z = (whz(i)(j)(0).pz + cgr11) / LengthUnit
                            sl3.Pnt(1).X = whz(i)(j)(0).rax / LengthUnit
                            sl3.Pnt(1).Y = whz(i)(j)(0).ray / LengthUnit
                            sl3.Pnt(1).Z = (whz(i)(j)(0).raz + cgr12) / LengthUnit
                            sl3.Pnt(2).X = whz(i)(j)(1).rax / LengthUnit
                            sl3.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                            sl3.Pnt(2).Z = (whz(i)(j)(1).raz + cgr14) / LengthUnit
                            sl3.Pnt(3).X = whz(i)(j)(1).px / LengthUnit
                            sl3.Pnt(3).Y = whz(i)(j)(1).py / LengthUnit
                            sl3.Pnt(3).Z = (whz(i)(j)(1).pz + cgr13) / LengthUnit
                            sl3.Pnt(4).X = whz(i)(j)(0).px / LengthUnit
                            sl3.Pnt(4).Y = whz(i)(j)(0).py / LengthUnit
                            ' The lower ring subtracts the same kh at the corner points and the ra
                            ' points, so the side solid has one depth under its whole top ring.
                            sl3.Pnt(4).Z = (whz(i)(j)(0).pz - hr.hk.hkra(i).hkp(0).kh + cgr11) / LengthUnit
                            sl3.Pnt(5).X = whz(i)(j)(0).rax / LengthUnit
                            sl3.Pnt(5).Y = whz(i)(j)(0).ray / LengthUnit
                            sl3.Pnt(5).Z = (whz(i)(j)(0).raz - hr.hk.hkra(i).hkp(0).kh + cgr12) / LengthUnit
                            sl3.Pnt(6).X = whz(i)(j)(1).rax / LengthUnit
                            sl3.Pnt(6).Y = whz(i)(j)(1).ray / LengthUnit
                            sl3.Pnt(6).Z = (whz(i)(j)(1).raz - hr.hk.hkra(i).hkp(0).kh + cgr14) / LengthUnit
                            sl3.Pnt(7).X = whz(i)(j)(1).px / LengthUnit
                            sl3.Pnt(7).Y = whz(i)(j)(1).py / LengthUnit
                            sl3.Pnt(7).Z = (whz(i)(j)(1).pz - hr.hk.hkra(i).hkp(0).kh + cgr13) / LengthUnit
                            sl3.nPnt = 8
                            sl3.mPnt = 4
                            sl3.LayerNo = layerKAKU.No
                            sl3.cR = -1
                            sl3.cG = -1
                            sl3.cB = -1
                            sl3.cA = 1

                            ' Needs px above rax on corner 0 or 1, so the ra points on that side
                            ' must lie at smaller X.
                            If whz(i)(j)(0).px - whz(i)(j)(0).rax > EPS Or whz(i)(j)(1).px - whz(i)(j)(1).rax > EPS Then
                                ' Either the corner Y values or the ra Y values falling by more
                                ' than EPS from corner 0 to corner 1 is enough.
                                If whz(i)(j)(0).py - whz(i)(j)(1).py > EPS Or whz(i)(j)(0).ray - whz(i)(j)(1).ray > EPS Then
                                    ' At most one 0/1 side solid per span in this branch.
                                    Item.Add(sl3)
                                End If
                            End If

                            ' Side solid on the 2/3 side; here rax must be above px.
                            sl3 = New CPrism34
                            ' The offsets pair up as on the 0/1 side: cgr11 and cgr13 at the px
                            ' values, and cgr12 and cgr14 at the rax values.
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr11)
                            cal_grad(0, whz(i)(j)(2).rax, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(3).rax, rck.js, cgr14)
                            ' Top ring: corner 2's ra point, corner 2, corner 3, corner 3's ra
                            ' point. It starts at an ra point rather than at a corner, but it
                            ' still walks around the strip.
                            sl3.Pnt(0).X = whz(i)(j)(2).rax / LengthUnit
                            sl3.Pnt(0).Y = whz(i)(j)(2).ray / LengthUnit
                            sl3.Pnt(0).Z = (whz(i)(j)(2).raz + cgr12) / LengthUnit
                            sl3.Pnt(1).X = whz(i)(j)(2).px / LengthUnit
                            sl3.Pnt(1).Y = whz(i)(j)(2).py / LengthUnit
                            sl3.Pnt(1).Z = (whz(i)(j)(2).pz + cgr11) / LengthUnit
                            sl3.Pnt(2).X = whz(i)(j)(3).px / LengthUnit
                            sl3.Pnt(2).Y = whz(i)(j)(3).py / LengthUnit
                            sl3.Pnt(2).Z = (whz(i)(j)(3).pz + cgr13) / LengthUnit
                            sl3.Pnt(3).X = whz(i)(j)(3).rax / LengthUnit
                            sl3.Pnt(3).Y = whz(i)(j)(3).ray / LengthUnit
                            sl3.Pnt(3).Z = (whz(i)(j)(3).raz + cgr14) / LengthUnit
                            sl3.Pnt(4).X = whz(i)(j)(2).rax / LengthUnit
                            sl3.Pnt(4).Y = whz(i)(j)(2).ray / LengthUnit
                            sl3.Pnt(4).Z = (whz(i)(j)(2).raz - hr.hk.hkra(i).hkp(0).kh + cgr12) / LengthUnit
                            sl3.Pnt(5).X = whz(i)(j)(2).px / LengthUnit
                            sl3.Pnt(5).Y = whz(i)(j)(2).py / LengthUnit
                            sl3.Pnt(5).Z = (whz(i)(j)(2).pz - hr.hk.hkra(i).hkp(0).kh + cgr11) / LengthUnit
                            sl3.Pnt(6).X = whz(i)(j)(3).px / LengthUnit
                            sl3.Pnt(6).Y = whz(i)(j)(3).py / LengthUnit
                            sl3.Pnt(6).Z = (whz(i)(j)(3).pz - hr.hk.hkra(i).hkp(0).kh + cgr13) / LengthUnit
                            sl3.Pnt(7).X = whz(i)(j)(3).rax / LengthUnit
                            sl3.Pnt(7).Y = whz(i)(j)(3).ray / LengthUnit
                            sl3.Pnt(7).Z = (whz(i)(j)(3).raz - hr.hk.hkra(i).hkp(0).kh + cgr14) / LengthUnit
                            sl3.nPnt = 8
                            sl3.mPnt = 4
                            sl3.LayerNo = layerKAKU.No
                            sl3.cR = -1
                            sl3.cG = -1
                            sl3.cB = -1
                            sl3.cA = 1

                            ' Same direction rule as the 2/3 side of the kk = 0 branch.
                            If whz(i)(j)(2).rax - whz(i)(j)(2).px > EPS Or whz(i)(j)(3).rax - whz(i)(j)(3).px > EPS Then
                                ' Either corner 2's py or its ray must exceed corner 3's by more
                                ' than EPS.
                                If whz(i)(j)(2).py - whz(i)(j)(3).py > EPS Or whz(i)(j)(2).ray - whz(i)(j)(3).ray > EPS Then
                                    Item.Add(sl3)
                                End If
                            End If

                            ' ①外側先端部材
                            Dim swp1 As New CSwept34
                            ' Only kk = 2 in bay i = 0 takes the four-point profiles that reach
                            ' down to khral3D(0).brgl(0).z1. Every other case uses the three-point
                            ' profile below.
                            If hr.hk.hkra(i).hkp(0).kk = 2 And i = 0 Then
                                '伝統的構法　四寸勾配（上部横架材面）、柱表面が構造線
                                swp1 = New CSwept34
                                ' Two X values enter this profile, rax of corner 1 and rax - ks,
                                ' and each gets its own cal_grad value.
                                cal_grad(0, whz(i)(j)(1).rax, rck.js, cgr11)
                                ' rax - ks is the inner X of the profile, so ks sets how far the
                                ' member reaches toward smaller X from corner 1's rax. Example:
                                ' rax 2000 and ks 150 put the two inner points at X 1850.
                                cal_grad(0, whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks, rck.js, cgr12)
                                ' Four points close one outline: the top at rax, the top at rax -
                                ' ks, the z1 level at rax - ks, and kh under raz at rax.
                                swp1.nPnt = 4
                                ' The first vertex is the top at corner 1's rax, paired with cgr11
                                ' from that same X.
                                swp1.Pnt(0).X = whz(i)(j)(1).rax / LengthUnit
                                swp1.Pnt(0).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(0).Z = (whz(i)(j)(1).raz + cgr11) / LengthUnit
                                swp1.Pnt(1).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks) / LengthUnit
                                swp1.Pnt(1).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(1).Z = (whz(i)(j)(1).raz + cgr12) / LengthUnit
                                swp1.Pnt(2).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks) / LengthUnit
                                swp1.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                                ' This point drops to brgl(0).z1 instead of raz - kh, so the lower
                                ' edge of the profile sits at that level.
                                swp1.Pnt(2).Z = (khral3D(0).brgl(0).z1 + cgr12) / LengthUnit
                                ' The fourth point closes the outline back at rax but at raz - kh.
                                ' So the lower edge runs from z1 at the inner X to raz - kh at
                                ' rax.
                                swp1.Pnt(3).X = whz(i)(j)(1).rax / LengthUnit
                                swp1.Pnt(3).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(3).Z = (whz(i)(j)(1).raz - hr.hk.hkra(i).hkp(0).kh + cgr11) / LengthUnit

                                ' All profile points share Y = ray of corner 1, so the profile
                                ' lies in one plane of constant Y. It is swept by the Y distance
                                ' from corner 1's ray to corner 0's ray. Example: ray values 1200
                                ' and 800 give a length of 400 before the LengthUnit division.
                                swp1.length = (whz(i)(j)(0).ray - whz(i)(j)(1).ray) / LengthUnit
                                swp1.hk = Houkou.xz_y
                                ' Every swept member in this method uses Houkou.xz_y and a length
                                ' taken between two ray values.
                                swp1.LayerNo = layerKAKU.No
                                swp1.cR = -1
                                swp1.cG = -1
                                swp1.cB = -1
                                swp1.cA = 1

                                ' Skipped when ks is not above EPS, or when corner 0's ray is not
                                ' more than EPS past corner 1's.
                                If hr.hk.hkra(i).hkp(0).ks > EPS AndAlso whz(i)(j)(0).ray - whz(i)(j)(1).ray > EPS Then Item.Add(swp1)
                                ' The second profile fills the X range from rax - ks back to
                                ' brgl(0).x1, between the top and z1.
                                swp1 = New CSwept34
                                ' cgr11 is now taken at brgl(0).x1 instead of at rax, because this
                                ' profile's outer X is x1.
                                cal_grad(0, khral3D(0).brgl(0).x1, rck.js, cgr11)
                                cal_grad(0, whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks, rck.js, cgr12)
                                swp1.nPnt = 4
                                ' The rectangle's corners are: the top at rax - ks, the top at x1,
                                ' z1 at x1, and z1 at rax - ks. The top edge uses corner 1's raz
                                ' at both ends, plus each end's own offset.
                                swp1.Pnt(0).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks) / LengthUnit
                                swp1.Pnt(0).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(0).Z = (whz(i)(j)(1).raz + cgr12) / LengthUnit
                                swp1.Pnt(1).X = khral3D(0).brgl(0).x1 / LengthUnit
                                swp1.Pnt(1).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(1).Z = (whz(i)(j)(1).raz + cgr11) / LengthUnit
                                swp1.Pnt(2).X = khral3D(0).brgl(0).x1 / LengthUnit
                                swp1.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(2).Z = (khral3D(0).brgl(0).z1 + cgr11) / LengthUnit
                                swp1.Pnt(3).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks) / LengthUnit
                                swp1.Pnt(3).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(3).Z = (khral3D(0).brgl(0).z1 + cgr12) / LengthUnit
                                ' Same sweep length as the first profile, so both pieces cover the
                                ' same Y range starting at corner 1's ray.
                                swp1.length = (whz(i)(j)(0).ray - whz(i)(j)(1).ray) / LengthUnit
                                swp1.hk = Houkou.xz_y
                                swp1.LayerNo = layerKAKU.No
                                swp1.cR = -1
                                swp1.cG = -1
                                swp1.cB = -1
                                swp1.cA = 1
                                ' Added only when x1 lies more than EPS below rax - ks. If ks
                                ' already reaches x1, there is nothing between them to fill.
                                If whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks - khral3D(0).brgl(0).x1 > EPS AndAlso whz(i)(j)(0).ray - whz(i)(j)(1).ray > EPS Then Item.Add(swp1)
                            Else
                                ' Three-point profile: the top at rax, the top at rax - ks, and
                                ' the point kh below rax.
                                swp1 = New CSwept34
                                ' These are the same two X values as in the four-point case, so
                                ' cgr11 and cgr12 have the same meaning there and here.
                                cal_grad(0, whz(i)(j)(1).rax, rck.js, cgr11)
                                cal_grad(0, whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks, rck.js, cgr12)
                                ' Three points make a triangle: the top at rax, the top at rax -
                                ' ks, and raz - kh at rax. Its lower edge slopes from the bottom
                                ' at rax up to the top at rax - ks.
                                swp1.nPnt = 3
                                swp1.Pnt(0).X = whz(i)(j)(1).rax / LengthUnit
                                swp1.Pnt(0).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(0).Z = (whz(i)(j)(1).raz + cgr11) / LengthUnit
                                swp1.Pnt(1).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(0).ks) / LengthUnit
                                swp1.Pnt(1).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(1).Z = (whz(i)(j)(1).raz + cgr12) / LengthUnit
                                swp1.Pnt(2).X = whz(i)(j)(1).rax / LengthUnit
                                swp1.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(2).Z = (whz(i)(j)(1).raz - hr.hk.hkra(i).hkp(0).kh + cgr11) / LengthUnit

                                ' The sweep length is taken from ray values only, so it is the
                                ' same whether the four-point or the three-point profile is used.
                                swp1.length = (whz(i)(j)(0).ray - whz(i)(j)(1).ray) / LengthUnit
                                swp1.hk = Houkou.xz_y
                                swp1.LayerNo = layerKAKU.No
                                swp1.cR = -1
                                swp1.cG = -1
                                swp1.cB = -1
                                swp1.cA = 1

                                ' Only one swept member is added on this path, compared with up to
                                ' two in the four-point case.
                                If hr.hk.hkra(i).hkp(0).ks > EPS AndAlso whz(i)(j)(0).ray - whz(i)(j)(1).ray > EPS Then Item.Add(swp1)
                            End If

                            ' ②外側末端部材
                            swp1 = New CSwept34
                            ' End member at corner 3, reaching kg toward larger X from rax. Its
                            ' sweep length is the Y distance from corner 3's ray to corner 2's
                            ' ray.
                            cal_grad(0, whz(i)(j)(3).rax, rck.js, cgr11)
                            ' cgr11 is taken at corner 3's rax and cgr12 at rax + kg, which are
                            ' the two X values of the profile.
                            cal_grad(0, whz(i)(j)(3).rax + hr.hk.hkra(i).hkp(0).kg, rck.js, cgr12)
                            ' Triangle: the top at rax, kh below at rax, and the top moved kg
                            ' toward larger X.
                            swp1.nPnt = 3
                            swp1.Pnt(0).X = whz(i)(j)(3).rax / LengthUnit
                            swp1.Pnt(0).Y = whz(i)(j)(3).ray / LengthUnit
                            swp1.Pnt(0).Z = (whz(i)(j)(3).raz + cgr11) / LengthUnit
                            swp1.Pnt(1).X = whz(i)(j)(3).rax / LengthUnit
                            swp1.Pnt(1).Y = whz(i)(j)(3).ray / LengthUnit
                            swp1.Pnt(1).Z = (whz(i)(j)(3).raz - hr.hk.hkra(i).hkp(0).kh + cgr11) / LengthUnit
                            ' Example: rax 2000 and kg 150 put this point at X 2150, or 2.15 after
                            ' dividing by a LengthUnit of 1000.
                            swp1.Pnt(2).X = (whz(i)(j)(3).rax + hr.hk.hkra(i).hkp(0).kg) / LengthUnit
                            swp1.Pnt(2).Y = whz(i)(j)(3).ray / LengthUnit
                            swp1.Pnt(2).Z = (whz(i)(j)(3).raz + cgr12) / LengthUnit
                            ' With corner 2 ray 1200 and corner 3 ray 800 the length is 400 before
                            ' the division. Corner 3's ray is also where the profile sits, so the
                            ' sweep begins at the profile's plane.
                            swp1.length = (whz(i)(j)(2).ray - whz(i)(j)(3).ray) / LengthUnit
                            swp1.hk = Houkou.xz_y
                            swp1.LayerNo = layerKAKU.No
                            swp1.cR = -1
                            swp1.cG = -1
                            swp1.cB = -1
                            swp1.cA = 1
                            ' Skipped when kg is not above EPS, or when that ray distance is not
                            ' positive by more than EPS.
                            If hr.hk.hkra(i).hkp(0).kg > EPS AndAlso whz(i)(j)(2).ray - whz(i)(j)(3).ray > EPS Then Item.Add(swp1)

                            ' ②④天端面
                            '外
                            sl3 = New CPrism34
                            ' A triangle at corner 0 (the top, the top moved kl in +Y, and the
                            ' point kh below) and the same triangle at corner 2. The prism spans
                            ' the X distance between them.
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr11)
                            ' The kl move is in Y only, so each moved point shares its corner's
                            ' offset: cgr11 for corner 0 and cgr12 for corner 2.
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr12)
                            ' Ring one at corner 0: the top, the top moved kl toward larger Y,
                            ' then kh below. Ring two at indexes 3 to 5 repeats that order at
                            ' corner 2.
                            sl3.Pnt(0).X = whz(i)(j)(0).px / LengthUnit
                            sl3.Pnt(0).Y = whz(i)(j)(0).py / LengthUnit
                            sl3.Pnt(0).Z = (whz(i)(j)(0).pz + cgr11) / LengthUnit

                            sl3.Pnt(1).X = whz(i)(j)(0).px / LengthUnit
                            ' Example: py 500 with kl 90 puts this point at Y 590 before the
                            ' LengthUnit division.
                            sl3.Pnt(1).Y = (whz(i)(j)(0).py + hr.hk.hkra(i).hkp(0).kl) / LengthUnit
                            sl3.Pnt(1).Z = (whz(i)(j)(0).pz + cgr11) / LengthUnit
                            sl3.Pnt(2).X = whz(i)(j)(0).px / LengthUnit
                            sl3.Pnt(2).Y = whz(i)(j)(0).py / LengthUnit
                            sl3.Pnt(2).Z = (whz(i)(j)(0).pz - hr.hk.hkra(i).hkp(0).kh + cgr11) / LengthUnit

                            sl3.Pnt(3).X = whz(i)(j)(2).px / LengthUnit
                            sl3.Pnt(3).Y = whz(i)(j)(2).py / LengthUnit
                            sl3.Pnt(3).Z = (whz(i)(j)(2).pz + cgr12) / LengthUnit

                            sl3.Pnt(4).X = whz(i)(j)(2).px / LengthUnit
                            sl3.Pnt(4).Y = (whz(i)(j)(2).py + hr.hk.hkra(i).hkp(0).kl) / LengthUnit
                            sl3.Pnt(4).Z = (whz(i)(j)(2).pz + cgr12) / LengthUnit
                            sl3.Pnt(5).X = whz(i)(j)(2).px / LengthUnit
                            sl3.Pnt(5).Y = whz(i)(j)(2).py / LengthUnit
                            sl3.Pnt(5).Z = (whz(i)(j)(2).pz - hr.hk.hkra(i).hkp(0).kh + cgr12) / LengthUnit

                            ' The two triangles sit at corner 0's X and corner 2's X, so the prism
                            ' runs along X between them.
                            sl3.nPnt = 6
                            sl3.mPnt = 3
                            sl3.LayerNo = layerKAKU.No
                            sl3.cR = -1
                            sl3.cG = -1
                            sl3.cB = -1
                            sl3.cA = 1
                            ' Needs corner 2 beyond corner 0 in X and kl above EPS.
                            If whz(i)(j)(2).px - whz(i)(j)(0).px > EPS AndAlso hr.hk.hkra(i).hkp(0).kl > EPS Then Item.Add(sl3)

                            ' ④内
                            sl3 = New CPrism34
                            ' Same shape on the 1/3 side, moved kr in -Y instead.
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr11)
                            ' cgr11 belongs to corner 1 and cgr12 to corner 3; the kr move changes
                            ' only Y, so each triangle shares one offset.
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr12)
                            ' The order here is the top, kh below, then the top moved by kr toward
                            ' smaller Y. That differs from the outer face's order of top, moved,
                            ' below, but both rings of this solid use it, so index k still pairs
                            ' with k + 3.
                            sl3.Pnt(0).X = whz(i)(j)(1).px / LengthUnit
                            sl3.Pnt(0).Y = whz(i)(j)(1).py / LengthUnit
                            sl3.Pnt(0).Z = (whz(i)(j)(1).pz + cgr11) / LengthUnit

                            sl3.Pnt(1).X = whz(i)(j)(1).px / LengthUnit
                            sl3.Pnt(1).Y = whz(i)(j)(1).py / LengthUnit
                            sl3.Pnt(1).Z = (whz(i)(j)(1).pz - hr.hk.hkra(i).hkp(0).kh + cgr11) / LengthUnit

                            sl3.Pnt(2).X = whz(i)(j)(1).px / LengthUnit
                            ' Example: py 500 with kr 90 puts this point at Y 410 before the
                            ' division.
                            sl3.Pnt(2).Y = (whz(i)(j)(1).py - hr.hk.hkra(i).hkp(0).kr) / LengthUnit
                            sl3.Pnt(2).Z = (whz(i)(j)(1).pz + cgr11) / LengthUnit

                            sl3.Pnt(3).X = whz(i)(j)(3).px / LengthUnit
                            sl3.Pnt(3).Y = whz(i)(j)(3).py / LengthUnit
                            sl3.Pnt(3).Z = (whz(i)(j)(3).pz + cgr12) / LengthUnit

                            sl3.Pnt(4).X = whz(i)(j)(3).px / LengthUnit
                            sl3.Pnt(4).Y = whz(i)(j)(3).py / LengthUnit
                            sl3.Pnt(4).Z = (whz(i)(j)(3).pz - hr.hk.hkra(i).hkp(0).kh + cgr12) / LengthUnit

                            sl3.Pnt(5).X = whz(i)(j)(3).px / LengthUnit
                            sl3.Pnt(5).Y = (whz(i)(j)(3).py - hr.hk.hkra(i).hkp(0).kr) / LengthUnit
                            sl3.Pnt(5).Z = (whz(i)(j)(3).pz + cgr12) / LengthUnit

                            ' Six points in rings of three, as on the outer face.
                            sl3.nPnt = 6
                            sl3.mPnt = 3
                            sl3.LayerNo = layerKAKU.No
                            sl3.cR = -1
                            sl3.cG = -1
                            sl3.cB = -1
                            sl3.cA = 1
                            ' Needs corner 3 beyond corner 1 in X and kr above EPS.
                            If whz(i)(j)(3).px - whz(i)(j)(1).px > EPS AndAlso hr.hk.hkra(i).hkp(0).kr > EPS Then Item.Add(sl3)
                        End If
                    End If
                Else
                    ' Per-span sizes: from here to the end of the loop, every hkp read uses index
                    ' j.
                    If Not (hr.hk.hkra(i).hkp(j).kh < EPS) Then
                        ' Reached only when kh of hkp(j) is at least EPS. A kh exactly equal to
                        ' EPS passes this check, while ks, kg, kl and kr must be strictly above
                        ' EPS where they are tested. kk is read from hkp(j), so spans of one bay
                        ' can take different branches.
                        If hr.hk.hkra(i).hkp(j).kk = 0 Then
                            '角度がない場合
                            '①外観（外側）
                            Dim p1 As New XYZElement, p2 As New XYZElement, p3 As New XYZElement, p4 As New XYZElement
                            ' Margins are computed from this span's own kg and ks.
                            Dim pux1, puy1 As Double
                            ' Here the X margin comes from kg and the Y margin from ks, the
                            ' reverse of the hkSW = 0 branch. Keep the two lines paired if either
                            ' one changes.
                            pux1 = (hr.hk.hkra(i).hkp(j).kg - Abs(whz(i)(j)(2).px - whz(i)(j)(0).px)) / 2
                            ' Example: ks 600 with ray values 1200 and 800 gives puy1 = 100 here,
                            ' because in this mode ks sets the Y width.
                            puy1 = (hr.hk.hkra(i).hkp(j).ks - Abs(whz(i)(j)(0).ray - whz(i)(j)(1).ray)) / 2
                            ' The corner moves are the same as in the hkSW = 0 outline; only the
                            ' sources of the margins and of kh differ.
                            p1.X = whz(i)(j)(0).px - pux1
                            p1.Y = whz(i)(j)(0).ray + puy1
                            ' kh comes from hkp(j), so each span can hang its outline a different
                            ' depth under pz.
                            p1.Z = whz(i)(j)(0).pz - hr.hk.hkra(i).hkp(j).kh
                            p2.X = whz(i)(j)(1).px - pux1
                            p2.Y = whz(i)(j)(1).ray - puy1
                            p2.Z = whz(i)(j)(1).pz - hr.hk.hkra(i).hkp(j).kh
                            p3.X = whz(i)(j)(2).px + pux1
                            p3.Y = whz(i)(j)(2).ray + puy1
                            p3.Z = whz(i)(j)(2).pz - hr.hk.hkra(i).hkp(j).kh
                            p4.X = whz(i)(j)(3).px + pux1
                            p4.Y = whz(i)(j)(3).ray - puy1
                            p4.Z = whz(i)(j)(3).pz - hr.hk.hkra(i).hkp(j).kh

                            '前面
                            Dim sl11 As New CPrism34
                            ' As in the hkSW = 0 branch, each cgr value belongs to one vertex X
                            ' and is added only to that vertex's Z.
                            Dim cgr11, cgr12, cgr13, cgr14, cgr15, cgr16, cgr17, cgr18 As Double
                            ' These eight calls match the hkSW = 0 front solid one for one:
                            ' widened X values first, then corner px values.
                            cal_grad(0, p1.X, rck.js, cgr11)
                            cal_grad(0, p2.X, rck.js, cgr12)
                            cal_grad(0, p3.X, rck.js, cgr13)
                            cal_grad(0, p4.X, rck.js, cgr14)
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr15)
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr16)
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr17)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr18)
                            ' The point order and ring pairing are the same as in the hkSW = 0
                            ' front solid: p2, p4, corner 3, corner 1, then p1, p3, corner 2,
                            ' corner 0.
                            sl11.Pnt(0).X = p2.X / LengthUnit
                            sl11.Pnt(0).Y = p2.Y / LengthUnit
                            sl11.Pnt(0).Z = (p2.Z + cgr12) / LengthUnit
                            sl11.Pnt(1).X = p4.X / LengthUnit
                            sl11.Pnt(1).Y = p4.Y / LengthUnit
                            sl11.Pnt(1).Z = (p4.Z + cgr14) / LengthUnit
                            sl11.Pnt(2).X = whz(i)(j)(3).px / LengthUnit
                            sl11.Pnt(2).Y = whz(i)(j)(3).py / LengthUnit
                            sl11.Pnt(2).Z = (whz(i)(j)(3).pz + cgr18) / LengthUnit
                            sl11.Pnt(3).X = whz(i)(j)(1).px / LengthUnit
                            sl11.Pnt(3).Y = whz(i)(j)(1).py / LengthUnit
                            sl11.Pnt(3).Z = (whz(i)(j)(1).pz + cgr16) / LengthUnit
                            sl11.Pnt(4).X = p1.X / LengthUnit
                            sl11.Pnt(4).Y = p1.Y / LengthUnit
                            sl11.Pnt(4).Z = (p1.Z + cgr11) / LengthUnit
                            sl11.Pnt(5).X = p3.X / LengthUnit
                            sl11.Pnt(5).Y = p3.Y / LengthUnit
                            sl11.Pnt(5).Z = (p3.Z + cgr13) / LengthUnit
                            sl11.Pnt(6).X = whz(i)(j)(2).px / LengthUnit
                            sl11.Pnt(6).Y = whz(i)(j)(2).py / LengthUnit
                            sl11.Pnt(6).Z = (whz(i)(j)(2).pz + cgr17) / LengthUnit
                            sl11.Pnt(7).X = whz(i)(j)(0).px / LengthUnit
                            sl11.Pnt(7).Y = whz(i)(j)(0).py / LengthUnit
                            sl11.Pnt(7).Z = (whz(i)(j)(0).pz + cgr15) / LengthUnit
                            sl11.nPnt = 8
                            sl11.mPnt = 4
                            sl11.LayerNo = layerKAKU.No
                            sl11.cR = -1
                            sl11.cG = -1
                            sl11.cB = -1
                            sl11.cA = 1
                            ' Same direction rules as the front solid above: corners 2 and 3 at
                            ' larger X, corners 0 and 2 at larger Y.
                            If p4.X - p2.X > EPS Or whz(i)(j)(3).px - whz(i)(j)(1).px > EPS Or p3.X - p1.X > EPS Or whz(i)(j)(2).px - whz(i)(j)(0).px > EPS Then
                                ' The Y test is reached only after one of the four X differences
                                ' has passed.
                                If p1.Y - p2.Y > EPS Or whz(i)(j)(2).py - whz(i)(j)(3).py > EPS Or p3.Y - p4.Y > EPS Or whz(i)(j)(0).py - whz(i)(j)(1).py > EPS Then
                                    Item.Add(sl11)
                                End If
                            End If

                            ' A new instance and fresh cgr values for the 0/1 side solid, so
                            ' nothing from the front solid carries over.
                            sl11 = New CPrism34
                            ' Fresh offsets are taken at p1, p2 and both X values of corners 0 and
                            ' 1, matching the hkSW = 0 side solid.
                            cal_grad(0, p1.X, rck.js, cgr11)
                            cal_grad(0, p2.X, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(0).rax, rck.js, cgr14)
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr15)
                            cal_grad(0, whz(i)(j)(1).rax, rck.js, cgr16)
                            ' Ring one is p2, corner 1 and corner 1's ra point; ring two at
                            ' indexes 3 to 5 is p1, corner 0 and corner 0's ra point.
                            sl11.Pnt(0).X = p2.X / LengthUnit
                            sl11.Pnt(0).Y = p2.Y / LengthUnit
                            sl11.Pnt(0).Z = (p2.Z + cgr12) / LengthUnit
                            sl11.Pnt(1).X = whz(i)(j)(1).px / LengthUnit
                            sl11.Pnt(1).Y = whz(i)(j)(1).py / LengthUnit
                            sl11.Pnt(1).Z = (whz(i)(j)(1).pz + cgr15) / LengthUnit
                            sl11.Pnt(2).X = whz(i)(j)(1).rax / LengthUnit
                            sl11.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                            sl11.Pnt(2).Z = (whz(i)(j)(1).raz + cgr16) / LengthUnit
                            sl11.Pnt(3).X = p1.X / LengthUnit
                            sl11.Pnt(3).Y = p1.Y / LengthUnit
                            sl11.Pnt(3).Z = (p1.Z + cgr11) / LengthUnit
                            sl11.Pnt(4).X = whz(i)(j)(0).px / LengthUnit
                            sl11.Pnt(4).Y = whz(i)(j)(0).py / LengthUnit
                            sl11.Pnt(4).Z = (whz(i)(j)(0).pz + cgr13) / LengthUnit
                            sl11.Pnt(5).X = whz(i)(j)(0).rax / LengthUnit
                            sl11.Pnt(5).Y = whz(i)(j)(0).ray / LengthUnit
                            sl11.Pnt(5).Z = (whz(i)(j)(0).raz + cgr14) / LengthUnit
                            sl11.nPnt = 6
                            sl11.mPnt = 3
                            sl11.LayerNo = layerKAKU.No
                            sl11.cR = -1
                            sl11.cG = -1
                            sl11.cB = -1
                            sl11.cA = 1
                            ' The ra points of corners 0 and 1 must lie more than EPS below at
                            ' least one of the compared X values, as in the hkSW = 0 side solid.
                            If p2.X - whz(i)(j)(1).rax > EPS Or whz(i)(j)(1).px - whz(i)(j)(1).rax > EPS Or p1.X - whz(i)(j)(0).rax > EPS Or whz(i)(j)(1).px - whz(i)(j)(0).rax > EPS Then
                                If p1.Y - p2.Y > EPS Or whz(i)(j)(0).px - whz(i)(j)(1).px > EPS Or whz(i)(j)(0).rax - whz(i)(j)(1).rax > EPS Then
                                    Item.Add(sl11)
                                End If
                            End If

                            ' Side solid on the corner 2/3 side; its ra points are expected at
                            ' larger X, as in the hkSW = 0 mirror.
                            sl11 = New CPrism34
                            cal_grad(0, p3.X, rck.js, cgr11)
                            cal_grad(0, p4.X, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(2).rax, rck.js, cgr14)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr15)
                            cal_grad(0, whz(i)(j)(3).rax, rck.js, cgr16)
                            ' Same point order as the hkSW = 0 mirror: p4, corner 3's ra point,
                            ' corner 3, then p3, corner 2's ra point, corner 2.
                            sl11.Pnt(0).X = p4.X / LengthUnit
                            sl11.Pnt(0).Y = p4.Y / LengthUnit
                            sl11.Pnt(0).Z = (p4.Z + cgr12) / LengthUnit
                            sl11.Pnt(1).X = whz(i)(j)(3).rax / LengthUnit
                            sl11.Pnt(1).Y = whz(i)(j)(3).ray / LengthUnit
                            sl11.Pnt(1).Z = (whz(i)(j)(3).raz + cgr16) / LengthUnit
                            sl11.Pnt(2).X = whz(i)(j)(3).px / LengthUnit
                            sl11.Pnt(2).Y = whz(i)(j)(3).py / LengthUnit
                            sl11.Pnt(2).Z = (whz(i)(j)(3).pz + cgr15) / LengthUnit
                            sl11.Pnt(3).X = p3.X / LengthUnit
                            sl11.Pnt(3).Y = p3.Y / LengthUnit
                            sl11.Pnt(3).Z = (p3.Z + cgr11) / LengthUnit
                            sl11.Pnt(4).X = whz(i)(j)(2).rax / LengthUnit
                            sl11.Pnt(4).Y = whz(i)(j)(2).ray / LengthUnit
                            sl11.Pnt(4).Z = (whz(i)(j)(2).raz + cgr14) / LengthUnit
                            sl11.Pnt(5).X = whz(i)(j)(2).px / LengthUnit
                            sl11.Pnt(5).Y = whz(i)(j)(2).py / LengthUnit
                            sl11.Pnt(5).Z = (whz(i)(j)(2).pz + cgr13) / LengthUnit
                            sl11.nPnt = 6
                            sl11.mPnt = 3
                            sl11.LayerNo = layerKAKU.No
                            sl11.cR = -1
                            sl11.cG = -1
                            sl11.cB = -1
                            sl11.cA = 1
                            ' Each X term puts rax first, so a term is positive only when an ra
                            ' point lies beyond the matching p or corner X.
                            If whz(i)(j)(3).rax - p4.X > EPS Or whz(i)(j)(3).rax - whz(i)(j)(3).px > EPS Or whz(i)(j)(2).rax - p3.X > EPS Or whz(i)(j)(2).rax - whz(i)(j)(2).px > EPS Then
                                If p3.Y - p4.Y > EPS Or whz(i)(j)(2).px - whz(i)(j)(3).px > EPS Or whz(i)(j)(2).rax - whz(i)(j)(3).rax > EPS Then
                                    Item.Add(sl11)
                                End If
                            End If

                        Else
                            '角度がある場合

                            Dim sl2 As New CPrism34
                            ' Angled case per span. The solids run from pz down to pz - kh of
                            ' hkp(j) with no widening.
                            Dim cgr11, cgr12, cgr13, cgr14 As Double
                            ' Offsets come from the corner px values, as in the hkSW = 0 angled
                            ' branch; only kh now comes from hkp(j).
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr11)
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr14)
                            ' Top ring corners 0, 1, 3, 2 and the lower ring kh below, in the same
                            ' order around the edge.
                            sl2.Pnt(0).X = whz(i)(j)(0).px / LengthUnit
                            sl2.Pnt(0).Y = whz(i)(j)(0).py / LengthUnit
                            sl2.Pnt(0).Z = (whz(i)(j)(0).pz + cgr11) / LengthUnit
                            sl2.Pnt(1).X = whz(i)(j)(1).px / LengthUnit
                            sl2.Pnt(1).Y = whz(i)(j)(1).py / LengthUnit
                            sl2.Pnt(1).Z = (whz(i)(j)(1).pz + cgr12) / LengthUnit
                            sl2.Pnt(2).X = whz(i)(j)(3).px / LengthUnit
                            sl2.Pnt(2).Y = whz(i)(j)(3).py / LengthUnit
                            sl2.Pnt(2).Z = (whz(i)(j)(3).pz + cgr14) / LengthUnit
                            sl2.Pnt(3).X = whz(i)(j)(2).px / LengthUnit
                            sl2.Pnt(3).Y = whz(i)(j)(2).py / LengthUnit
                            sl2.Pnt(3).Z = (whz(i)(j)(2).pz + cgr13) / LengthUnit
                            sl2.Pnt(4).X = whz(i)(j)(0).px / LengthUnit
                            sl2.Pnt(4).Y = whz(i)(j)(0).py / LengthUnit
                            ' Example: pz 3000 and a span kh of 200 give a lower Z of 2800 plus
                            ' cgr11, before the division.
                            sl2.Pnt(4).Z = (whz(i)(j)(0).pz - hr.hk.hkra(i).hkp(j).kh + cgr11) / LengthUnit
                            sl2.Pnt(5).X = whz(i)(j)(1).px / LengthUnit
                            sl2.Pnt(5).Y = whz(i)(j)(1).py / LengthUnit
                            sl2.Pnt(5).Z = (whz(i)(j)(1).pz - hr.hk.hkra(i).hkp(j).kh + cgr12) / LengthUnit
                            sl2.Pnt(6).X = whz(i)(j)(3).px / LengthUnit
                            sl2.Pnt(6).Y = whz(i)(j)(3).py / LengthUnit
                            sl2.Pnt(6).Z = (whz(i)(j)(3).pz - hr.hk.hkra(i).hkp(j).kh + cgr14) / LengthUnit
                            sl2.Pnt(7).X = whz(i)(j)(2).px / LengthUnit
                            sl2.Pnt(7).Y = whz(i)(j)(2).py / LengthUnit
                            sl2.Pnt(7).Z = (whz(i)(j)(2).pz - hr.hk.hkra(i).hkp(j).kh + cgr13) / LengthUnit

                            sl2.nPnt = 8
                            sl2.mPnt = 4
                            sl2.LayerNo = layerKAKU.No
                            sl2.cR = -1
                            sl2.cG = -1
                            sl2.cB = -1
                            sl2.cA = 1

                            ' Only the corner points decide, as in the hkSW = 0 branch.
                            If whz(i)(j)(2).px - whz(i)(j)(0).px > EPS Or whz(i)(j)(3).px - whz(i)(j)(1).px > EPS Then
                                ' The Y test is reached only when corner 2 or 3 lies more than EPS
                                ' beyond corner 0 or 1 in X.
                                If whz(i)(j)(0).py - whz(i)(j)(1).py > EPS Or whz(i)(j)(2).py - whz(i)(j)(3).py > EPS Then
                                    Item.Add(sl2)
                                End If
                            End If

                            ' Side solid between corners 0 and 1 and their ra points, built as in
                            ' the hkSW = 0 angled branch but with kh of hkp(j).
                            sl2 = New CPrism34
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr11)
                            cal_grad(0, whz(i)(j)(0).rax, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(1).rax, rck.js, cgr14)
                            ' Top ring: corner 0, its ra point, corner 1's ra point, corner 1; the
                            ' lower ring repeats these points kh lower.
                            sl2.Pnt(0).X = whz(i)(j)(0).px / LengthUnit
                            sl2.Pnt(0).Y = whz(i)(j)(0).py / LengthUnit
                            sl2.Pnt(0).Z = (whz(i)(j)(0).pz + cgr11) / LengthUnit
                            sl2.Pnt(1).X = whz(i)(j)(0).rax / LengthUnit
                            sl2.Pnt(1).Y = whz(i)(j)(0).ray / LengthUnit
                            sl2.Pnt(1).Z = (whz(i)(j)(0).raz + cgr12) / LengthUnit
                            sl2.Pnt(2).X = whz(i)(j)(1).rax / LengthUnit
                            sl2.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                            sl2.Pnt(2).Z = (whz(i)(j)(1).raz + cgr14) / LengthUnit
                            sl2.Pnt(3).X = whz(i)(j)(1).px / LengthUnit
                            sl2.Pnt(3).Y = whz(i)(j)(1).py / LengthUnit
                            sl2.Pnt(3).Z = (whz(i)(j)(1).pz + cgr13) / LengthUnit
                            sl2.Pnt(4).X = whz(i)(j)(0).px / LengthUnit
                            sl2.Pnt(4).Y = whz(i)(j)(0).py / LengthUnit
                            sl2.Pnt(4).Z = (whz(i)(j)(0).pz - hr.hk.hkra(i).hkp(j).kh + cgr11) / LengthUnit
                            sl2.Pnt(5).X = whz(i)(j)(0).rax / LengthUnit
                            sl2.Pnt(5).Y = whz(i)(j)(0).ray / LengthUnit
                            sl2.Pnt(5).Z = (whz(i)(j)(0).raz - hr.hk.hkra(i).hkp(j).kh + cgr12) / LengthUnit
                            sl2.Pnt(6).X = whz(i)(j)(1).rax / LengthUnit
                            sl2.Pnt(6).Y = whz(i)(j)(1).ray / LengthUnit
                            sl2.Pnt(6).Z = (whz(i)(j)(1).raz - hr.hk.hkra(i).hkp(j).kh + cgr14) / LengthUnit
                            sl2.Pnt(7).X = whz(i)(j)(1).px / LengthUnit
                            sl2.Pnt(7).Y = whz(i)(j)(1).py / LengthUnit
                            sl2.Pnt(7).Z = (whz(i)(j)(1).pz - hr.hk.hkra(i).hkp(j).kh + cgr13) / LengthUnit
                            sl2.nPnt = 8
                            sl2.mPnt = 4
                            sl2.LayerNo = layerKAKU.No
                            sl2.cR = -1
                            sl2.cG = -1
                            sl2.cB = -1
                            sl2.cA = 1

                            ' Needs px above rax by more than EPS at corner 0 or corner 1. If the
                            ' ra points on this side lie at larger X, the solid is dropped.
                            If whz(i)(j)(0).px - whz(i)(j)(0).rax > EPS Or whz(i)(j)(1).px - whz(i)(j)(1).rax > EPS Then
                                ' Either the corner Y values or the ra Y values falling by more
                                ' than EPS from corner 0 to corner 1 is enough.
                                If whz(i)(j)(0).py - whz(i)(j)(1).py > EPS Or whz(i)(j)(0).ray - whz(i)(j)(1).ray > EPS Then
                                    Item.Add(sl2)
                                End If
                            End If

                            ' Mirror side solid on corners 2 and 3 for this span.
                            sl2 = New CPrism34
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr11)
                            cal_grad(0, whz(i)(j)(2).rax, rck.js, cgr12)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr13)
                            cal_grad(0, whz(i)(j)(3).rax, rck.js, cgr14)
                            ' The top ring starts at corner 2's ra point, then corner 2, corner 3
                            ' and corner 3's ra point, matching the hkSW = 0 order.
                            sl2.Pnt(0).X = whz(i)(j)(2).rax / LengthUnit
                            sl2.Pnt(0).Y = whz(i)(j)(2).ray / LengthUnit
                            sl2.Pnt(0).Z = (whz(i)(j)(2).raz + cgr12) / LengthUnit
                            sl2.Pnt(1).X = whz(i)(j)(2).px / LengthUnit
                            sl2.Pnt(1).Y = whz(i)(j)(2).py / LengthUnit
                            sl2.Pnt(1).Z = (whz(i)(j)(2).pz + cgr11) / LengthUnit
                            sl2.Pnt(2).X = whz(i)(j)(3).px / LengthUnit
                            sl2.Pnt(2).Y = whz(i)(j)(3).py / LengthUnit
                            sl2.Pnt(2).Z = (whz(i)(j)(3).pz + cgr13) / LengthUnit
                            sl2.Pnt(3).X = whz(i)(j)(3).rax / LengthUnit
                            sl2.Pnt(3).Y = whz(i)(j)(3).ray / LengthUnit
                            sl2.Pnt(3).Z = (whz(i)(j)(3).raz + cgr14) / LengthUnit
                            sl2.Pnt(4).X = whz(i)(j)(2).rax / LengthUnit
                            sl2.Pnt(4).Y = whz(i)(j)(2).ray / LengthUnit
                            sl2.Pnt(4).Z = (whz(i)(j)(2).raz - hr.hk.hkra(i).hkp(j).kh + cgr12) / LengthUnit
                            sl2.Pnt(5).X = whz(i)(j)(2).px / LengthUnit
                            sl2.Pnt(5).Y = whz(i)(j)(2).py / LengthUnit
                            sl2.Pnt(5).Z = (whz(i)(j)(2).pz - hr.hk.hkra(i).hkp(j).kh + cgr11) / LengthUnit
                            sl2.Pnt(6).X = whz(i)(j)(3).px / LengthUnit
                            sl2.Pnt(6).Y = whz(i)(j)(3).py / LengthUnit
                            sl2.Pnt(6).Z = (whz(i)(j)(3).pz - hr.hk.hkra(i).hkp(j).kh + cgr13) / LengthUnit
                            sl2.Pnt(7).X = whz(i)(j)(3).rax / LengthUnit
                            sl2.Pnt(7).Y = whz(i)(j)(3).ray / LengthUnit
                            sl2.Pnt(7).Z = (whz(i)(j)(3).raz - hr.hk.hkra(i).hkp(j).kh + cgr14) / LengthUnit
                            sl2.nPnt = 8
                            sl2.mPnt = 4
                            sl2.LayerNo = layerKAKU.No
                            sl2.cR = -1
                            sl2.cG = -1
                            sl2.cB = -1
                            sl2.cA = 1

                            ' Kept only if rax exceeds px by more than EPS at corner 2 or corner
                            ' 3.
                            If whz(i)(j)(2).rax - whz(i)(j)(2).px > EPS Or whz(i)(j)(3).rax - whz(i)(j)(3).px > EPS Then
                                If whz(i)(j)(2).py - whz(i)(j)(3).py > EPS Or whz(i)(j)(2).ray - whz(i)(j)(3).ray > EPS Then
                                    Item.Add(sl2)
                                End If
                            End If

                            ' ①外側先端部材
                            Dim swp1 As New CSwept34
                            ' Same special case as for hkSW = 0, but kk comes from the span's own
                            ' hkp(j). The profiles still read khral3D(0).
                            If hr.hk.hkra(i).hkp(j).kk = 2 And i = 0 Then
                                '伝統的構法　四寸勾配（上部横架材面）、柱表面が構造線
                                swp1 = New CSwept34
                                ' Both offsets are taken at corner 1's rax and at rax - ks, with
                                ' ks from this span.
                                cal_grad(0, whz(i)(j)(1).rax, rck.js, cgr11)
                                cal_grad(0, whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks, rck.js, cgr12)
                                swp1.nPnt = 4
                                swp1.Pnt(0).X = whz(i)(j)(1).rax / LengthUnit
                                swp1.Pnt(0).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(0).Z = (whz(i)(j)(1).raz + cgr11) / LengthUnit
                                swp1.Pnt(1).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks) / LengthUnit
                                swp1.Pnt(1).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(1).Z = (whz(i)(j)(1).raz + cgr12) / LengthUnit
                                swp1.Pnt(2).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks) / LengthUnit
                                swp1.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                                ' Every span j drops this point to the same z1, so spans with
                                ' different kh differ only at the fourth point.
                                swp1.Pnt(2).Z = (khral3D(0).brgl(0).z1 + cgr12) / LengthUnit
                                swp1.Pnt(3).X = whz(i)(j)(1).rax / LengthUnit
                                swp1.Pnt(3).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(3).Z = (whz(i)(j)(1).raz - hr.hk.hkra(i).hkp(j).kh + cgr11) / LengthUnit

                                ' Sweep length between corner 0's and corner 1's ray, as in the
                                ' hkSW = 0 case.
                                swp1.length = (whz(i)(j)(0).ray - whz(i)(j)(1).ray) / LengthUnit
                                swp1.hk = Houkou.xz_y
                                swp1.LayerNo = layerKAKU.No
                                swp1.cR = -1
                                swp1.cG = -1
                                swp1.cB = -1
                                swp1.cA = 1

                                ' Needs ks of this span and the ray distance both above EPS.
                                If hr.hk.hkra(i).hkp(j).ks > EPS AndAlso whz(i)(j)(0).ray - whz(i)(j)(1).ray > EPS Then Item.Add(swp1)
                                ' The second profile fills from rax - ks back to x1 between raz
                                ' and z1, as in the hkSW = 0 case.
                                swp1 = New CSwept34
                                cal_grad(0, khral3D(0).brgl(0).x1, rck.js, cgr11)
                                cal_grad(0, whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks, rck.js, cgr12)
                                swp1.nPnt = 4
                                swp1.Pnt(0).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks) / LengthUnit
                                swp1.Pnt(0).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(0).Z = (whz(i)(j)(1).raz + cgr12) / LengthUnit
                                swp1.Pnt(1).X = khral3D(0).brgl(0).x1 / LengthUnit
                                swp1.Pnt(1).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(1).Z = (whz(i)(j)(1).raz + cgr11) / LengthUnit
                                swp1.Pnt(2).X = khral3D(0).brgl(0).x1 / LengthUnit
                                swp1.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(2).Z = (khral3D(0).brgl(0).z1 + cgr11) / LengthUnit
                                swp1.Pnt(3).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks) / LengthUnit
                                swp1.Pnt(3).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(3).Z = (khral3D(0).brgl(0).z1 + cgr12) / LengthUnit
                                swp1.length = (whz(i)(j)(0).ray - whz(i)(j)(1).ray) / LengthUnit
                                swp1.hk = Houkou.xz_y
                                swp1.LayerNo = layerKAKU.No
                                swp1.cR = -1
                                swp1.cG = -1
                                swp1.cB = -1
                                swp1.cA = 1
                                ' Added only when brgl(0).x1 lies more than EPS below rax - ks of
                                ' this span.
                                If whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks - khral3D(0).brgl(0).x1 > EPS AndAlso whz(i)(j)(0).ray - whz(i)(j)(1).ray > EPS Then Item.Add(swp1)
                            Else
                                ' Three-point triangle used for every other kk and bay, with ks
                                ' and kh from hkp(j).
                                swp1 = New CSwept34
                                cal_grad(0, whz(i)(j)(1).rax, rck.js, cgr11)
                                cal_grad(0, whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks, rck.js, cgr12)
                                swp1.nPnt = 3
                                swp1.Pnt(0).X = whz(i)(j)(1).rax / LengthUnit
                                swp1.Pnt(0).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(0).Z = (whz(i)(j)(1).raz + cgr11) / LengthUnit
                                swp1.Pnt(1).X = (whz(i)(j)(1).rax - hr.hk.hkra(i).hkp(j).ks) / LengthUnit
                                swp1.Pnt(1).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(1).Z = (whz(i)(j)(1).raz + cgr12) / LengthUnit
                                swp1.Pnt(2).X = whz(i)(j)(1).rax / LengthUnit
                                swp1.Pnt(2).Y = whz(i)(j)(1).ray / LengthUnit
                                swp1.Pnt(2).Z = (whz(i)(j)(1).raz - hr.hk.hkra(i).hkp(j).kh + cgr11) / LengthUnit

                                swp1.length = (whz(i)(j)(0).ray - whz(i)(j)(1).ray) / LengthUnit
                                swp1.hk = Houkou.xz_y
                                swp1.LayerNo = layerKAKU.No
                                swp1.cR = -1
                                swp1.cG = -1
                                swp1.cB = -1
                                swp1.cA = 1

                                ' Added only when ks of this span and the ray distance both exceed
                                ' EPS.
                                If hr.hk.hkra(i).hkp(j).ks > EPS AndAlso whz(i)(j)(0).ray - whz(i)(j)(1).ray > EPS Then Item.Add(swp1)
                            End If

                            ' ②外側末端部材
                            swp1 = New CSwept34
                            ' cgr11 is taken at corner 3's rax; the next call takes cgr12 at rax
                            ' plus kg of this span.
                            cal_grad(0, whz(i)(j)(3).rax, rck.js, cgr11)
                            ' The end member reaches kg of hkp(j) toward larger X from corner 3's
                            ' rax.
                            cal_grad(0, whz(i)(j)(3).rax + hr.hk.hkra(i).hkp(j).kg, rck.js, cgr12)
                            swp1.nPnt = 3
                            swp1.Pnt(0).X = whz(i)(j)(3).rax / LengthUnit
                            swp1.Pnt(0).Y = whz(i)(j)(3).ray / LengthUnit
                            swp1.Pnt(0).Z = (whz(i)(j)(3).raz + cgr11) / LengthUnit
                            swp1.Pnt(1).X = whz(i)(j)(3).rax / LengthUnit
                            swp1.Pnt(1).Y = whz(i)(j)(3).ray / LengthUnit
                            swp1.Pnt(1).Z = (whz(i)(j)(3).raz - hr.hk.hkra(i).hkp(j).kh + cgr11) / LengthUnit
                            ' Example: rax 2000 and a span kg of 150 give X 2150 for this point
                            ' before the division.
                            swp1.Pnt(2).X = (whz(i)(j)(3).rax + hr.hk.hkra(i).hkp(j).kg) / LengthUnit
                            swp1.Pnt(2).Y = whz(i)(j)(3).ray / LengthUnit
                            swp1.Pnt(2).Z = (whz(i)(j)(3).raz + cgr12) / LengthUnit
                            ' Swept from corner 3's ray toward corner 2's ray.
                            swp1.length = (whz(i)(j)(2).ray - whz(i)(j)(3).ray) / LengthUnit
                            swp1.hk = Houkou.xz_y
                            swp1.LayerNo = layerKAKU.No
                            swp1.cR = -1
                            swp1.cG = -1
                            swp1.cB = -1
                            swp1.cA = 1
                            ' Added only when kg of this span and that ray distance both exceed
                            ' EPS.
                            If hr.hk.hkra(i).hkp(j).kg > EPS AndAlso whz(i)(j)(2).ray - whz(i)(j)(3).ray > EPS Then Item.Add(swp1)


                            ' ②④天端面
                            '外
                            sl2 = New CPrism34
                            ' Outer top face triangles at corners 0 and 2, with kl and kh taken
                            ' from hkp(j).
                            cal_grad(0, whz(i)(j)(0).px, rck.js, cgr11)
                            cal_grad(0, whz(i)(j)(2).px, rck.js, cgr12)
                            sl2.Pnt(0).X = whz(i)(j)(0).px / LengthUnit
                            sl2.Pnt(0).Y = whz(i)(j)(0).py / LengthUnit
                            sl2.Pnt(0).Z = (whz(i)(j)(0).pz + cgr11) / LengthUnit

                            sl2.Pnt(1).X = whz(i)(j)(0).px / LengthUnit
                            ' kl of this span moves the second point toward larger Y.
                            sl2.Pnt(1).Y = (whz(i)(j)(0).py + hr.hk.hkra(i).hkp(j).kl) / LengthUnit
                            sl2.Pnt(1).Z = (whz(i)(j)(0).pz + cgr11) / LengthUnit
                            sl2.Pnt(2).X = whz(i)(j)(0).px / LengthUnit
                            sl2.Pnt(2).Y = whz(i)(j)(0).py / LengthUnit
                            sl2.Pnt(2).Z = (whz(i)(j)(0).pz - hr.hk.hkra(i).hkp(j).kh + cgr11) / LengthUnit

                            ' Ring two starts at corner 2's top and repeats ring one's order of
                            ' top, moved, below.
                            sl2.Pnt(3).X = whz(i)(j)(2).px / LengthUnit
                            sl2.Pnt(3).Y = whz(i)(j)(2).py / LengthUnit
                            sl2.Pnt(3).Z = (whz(i)(j)(2).pz + cgr12) / LengthUnit

                            sl2.Pnt(4).X = whz(i)(j)(2).px / LengthUnit
                            sl2.Pnt(4).Y = (whz(i)(j)(2).py + hr.hk.hkra(i).hkp(j).kl) / LengthUnit
                            sl2.Pnt(4).Z = (whz(i)(j)(2).pz + cgr12) / LengthUnit
                            sl2.Pnt(5).X = whz(i)(j)(2).px / LengthUnit
                            sl2.Pnt(5).Y = whz(i)(j)(2).py / LengthUnit
                            sl2.Pnt(5).Z = (whz(i)(j)(2).pz - hr.hk.hkra(i).hkp(j).kh + cgr12) / LengthUnit

                            sl2.nPnt = 6
                            sl2.mPnt = 3
                            sl2.LayerNo = layerKAKU.No
                            sl2.cR = -1
                            sl2.cG = -1
                            sl2.cB = -1
                            sl2.cA = 1
                            ' Needs corner 2 beyond corner 0 in X and kl of this span above EPS.
                            If whz(i)(j)(2).px - whz(i)(j)(0).px > EPS AndAlso hr.hk.hkra(i).hkp(j).kl > EPS Then Item.Add(sl2)

                            ' ④内
                            sl2 = New CPrism34
                            ' Inner top face at corners 1 and 3, moved toward smaller Y by kr of
                            ' this span.
                            cal_grad(0, whz(i)(j)(1).px, rck.js, cgr11)
                            cal_grad(0, whz(i)(j)(3).px, rck.js, cgr12)
                            sl2.Pnt(0).X = whz(i)(j)(1).px / LengthUnit
                            sl2.Pnt(0).Y = whz(i)(j)(1).py / LengthUnit
                            sl2.Pnt(0).Z = (whz(i)(j)(1).pz + cgr11) / LengthUnit

                            sl2.Pnt(1).X = whz(i)(j)(1).px / LengthUnit
                            sl2.Pnt(1).Y = whz(i)(j)(1).py / LengthUnit
                            sl2.Pnt(1).Z = (whz(i)(j)(1).pz - hr.hk.hkra(i).hkp(j).kh + cgr11) / LengthUnit

                            sl2.Pnt(2).X = whz(i)(j)(1).px / LengthUnit
                            ' With kr at or below EPS, this point falls on or near the top point,
                            ' and the test below leaves the solid out.
                            sl2.Pnt(2).Y = (whz(i)(j)(1).py - hr.hk.hkra(i).hkp(j).kr) / LengthUnit
                            sl2.Pnt(2).Z = (whz(i)(j)(1).pz + cgr11) / LengthUnit

                            sl2.Pnt(3).X = whz(i)(j)(3).px / LengthUnit
                            sl2.Pnt(3).Y = whz(i)(j)(3).py / LengthUnit
                            sl2.Pnt(3).Z = (whz(i)(j)(3).pz + cgr12) / LengthUnit

                            sl2.Pnt(4).X = whz(i)(j)(3).px / LengthUnit
                            sl2.Pnt(4).Y = whz(i)(j)(3).py / LengthUnit
                            sl2.Pnt(4).Z = (whz(i)(j)(3).pz - hr.hk.hkra(i).hkp(j).kh + cgr12) / LengthUnit

                            sl2.Pnt(5).X = whz(i)(j)(3).px / LengthUnit
                            sl2.Pnt(5).Y = (whz(i)(j)(3).py - hr.hk.hkra(i).hkp(j).kr) / LengthUnit
                            sl2.Pnt(5).Z = (whz(i)(j)(3).pz + cgr12) / LengthUnit

                            ' Six points in two triangles, at corner 1's X and corner 3's X.
                            sl2.nPnt = 6
                            sl2.mPnt = 3
                            sl2.LayerNo = layerKAKU.No
                            sl2.cR = -1
                            sl2.cG = -1
                            sl2.cB = -1
                            sl2.cA = 1
                            ' Needs corner 3 beyond corner 1 in X and kr of this span above EPS.
                            If whz(i)(j)(3).px - whz(i)(j)(1).px > EPS AndAlso hr.hk.hkra(i).hkp(j).kr > EPS Then Item.Add(sl2)

                        End If
                    End If
                End If
            Next
        Next
    End Sub

End Class
End Namespace
