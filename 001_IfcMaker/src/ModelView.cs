/*
 * Handles the small orientation-cube OpenGL control and the view menu of the model form. Picking
 * on the cube takes three steps: a pre step puts OpenGL into selection mode and narrows the
 * projection to a few pixels around the cursor, the caller draws, and a post step restores the
 * projection and returns the nearest hit name from the selection buffer. The menu handlers change
 * shared fields such as cameraType, cameraNavi, RotationCenterSw, polygonFill, polygonLine and
 * MouseState, keep the matching menu checks in step, and redraw the controls whose view changed.
 * Those five display switches are read from and written to the per-user registry settings store as
 * integer strings, so the menu checks follow the stored values.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Windows.Forms;
using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace IfcMaker
{
    public partial class ModelView : Form
    {
        // ピック操作前に使用します
        // Step 1:Initializeピック(SetSelection、ReadPixels)を実行します。
        // Step 2:描画(SetProjectionTransform、SetModelViewTransform)
        private void ViewCube_PickPre(int sizeBuffer, uint[] selectBuffer, uint pointX, uint pointY, uint delX, uint delY)
        {
            // Call this before drawing the cube in selection mode, and call ViewCube_PickPost
            // afterwards. This method pushes a projection matrix that only PickPost pops, and it
            // leaves GL in select mode until PickPost switches back. MakeCurrent comes first
            // because GL calls go to whichever context is current, and this form draws into two
            // controls.
            GlControl2.MakeCurrent();

            // The buffer must be registered before entering select mode. Each hit record written
            // into it is packed as a name count, a minimum depth, a maximum depth, and then the
            // names.
            GL.SelectBuffer(sizeBuffer, selectBuffer);  // ｾﾚｸｼｮﾝのための描画を登録し、格納変数を用意して
            GL.RenderMode(RenderingMode.Select);        // ｾﾚｸｼｮﾝﾓｰﾄﾞににします
            int[] viewport = new int[4];
            GL.GetInteger(GetPName.Viewport, viewport);
            // Clears the name stack, so hit records contain only names loaded during the following
            // draw.
            GL.InitNames();
            GL.MatrixMode(MatrixMode.Projection);       // 投影変換行列を現在の行列にセットして
            GL.PushMatrix();                            // 現在の値を退避(DrawPop_4で回復)
            GL.LoadIdentity();                          // 投影変換行列をリセットして
            // Window Y grows downward while viewport Y grows upward, so the cursor Y is flipped
            // against the viewport height. The pick matrix must be applied before the orthographic
            // box so that it restricts the final clip space.
            ViewCube_GluPickMatrix(pointX, viewport[3] - pointY, delX, delY, viewport);   // マウスカーソル周辺のみのビューにします
            // Passing 1 multiplies the box onto the pick matrix. Passing 0 would load identity
            // first and discard the pick region.
            ViewCube_SetProjectionTransform(1);         // こうしないとカメラが初期化されてしまいます
            GL.MatrixMode(MatrixMode.Modelview);        // モデルビュー行列を単位行列にします
            GL.LoadIdentity();
            // The model view is rebuilt from the cube camera fields, so the selection draw uses
            // the same view as a normal draw.
            ViewCube_SetModelViewTransform();
        }

        // ピック操作後に使用します
        // Step 3: 描画
        // Step 4:HitSelectionが返した回数をリターンの値にします
        private int ViewCube_PickPost(uint[] selectBuffer, uint pointX, uint pointY)
        {
            // Pops the projection pushed by ViewCube_PickPre and returns to render mode. The
            // return value is the name of the hit with the smallest minimum depth, or 0 when
            // nothing was hit.
            GlControl2.MakeCurrent();

            GL.MatrixMode(MatrixMode.Projection);       // 投影変換行列にして
            GL.PopMatrix();                             // 投影変換行列を回復(DrawPush_4で退避)
            GL.MatrixMode(MatrixMode.Modelview);        // モデルビュー行列に戻します

            int hit;
            // Leaving select mode returns the number of hit records. A negative value (buffer
            // overflow) fails the hit > 0 test, so it also gives 0.
            hit = GL.RenderMode(RenderingMode.Render);  // ﾚﾝﾀﾞﾘﾝｸﾞﾓｰﾄﾞにします

            // 何かを捕まえた場合、一番近い位置のIDを計算します
            if (hit > 0) {
                // Holds the name list of the current record; only its first element reaches the
                // result.
                uint[] Names = new uint[4];
                int buf;
                int closestId;
                double closestZ;
                double min_z;
                double max_z;

                buf = 0;
                closestId = 0;
                // The start value is above any normalized depth (0 to 1), so the first record
                // always becomes the first candidate.
                closestZ = 999.9;
                // buf walks the packed records in order: count, min depth, max depth, then count
                // names, so each record's position depends on the counts before it. Example: two
                // hits in {1, zA, zA2, 5, 1, zB, zB2, 12} with zB below zA return 12.
                for (int idx = 0, loopTo = hit - 1; idx <= loopTo; idx++)
                {
                    uint cnt;
                    cnt = selectBuffer[buf];
                    buf++;
                    // Depths are stored as unsigned integers spread over the full 32-bit range, so
                    // dividing by 2^32-1 maps them back to 0..1.
                    min_z = selectBuffer[buf] / 4.294967295E+09d;
                    buf++;
                    max_z = selectBuffer[buf] / 4.294967295E+09d;
                    buf++;
                    for (long loopTo1 = Conversions.ToLong(cnt) - 1L, j = 0L; j <= loopTo1; j++)
                    {
                        Names[(int)j] = selectBuffer[buf];
                        buf++;
                    }

                    // The strict comparison keeps the earlier record when two hits share the same
                    // minimum depth.
                    if (min_z < closestZ)
                    {
                        closestZ = min_z;
                        closestId = Conversions.ToInteger(Names[0]);        // 配列の先頭要素を返却
                    }
                }
                // A record whose first name is 0 and a miss both give 0, so callers cannot tell
                // them apart.
                return closestId;
            }
            else return 0;
        }

        // ピック位置を選択モード描画実行関数の視体へ設定します
        private void ViewCube_GluPickMatrix(double x, double y, double deltax, double deltay, int[] viewport)
        {
            // Builds the classic pick matrix, which maps a deltax by deltay window rectangle
            // centred on (x, y) onto the whole clip range. Example: viewport {0, 0, 200, 100}, x
            // 50, y 30 and deltas 5 give translate (20, 8) and scale (40, 20). A zero or negative
            // size leaves the matrix unchanged, so the whole view stays pickable.
            GlControl2.MakeCurrent();
            if (deltax <= 0d | deltay <= 0d)
                return;
            GL.Translate((viewport[2] - 2d * (x - viewport[0])) / deltax, (viewport[3] - 2d * (y - viewport[1])) / deltay, 0.0d);
            GL.Scale(viewport[2] / deltax, viewport[3] / deltay, 1.0d);
        }

        // プロジェクション変換行列を計算し単位行列にセットします(選択モード強制移行描画させるために必要な作法)
        // ただし1なら乗算セット
        private void ViewCube_SetProjectionTransform(int selectsw)
        {
            // With 0, the projection is reset to identity and then the fixed box is applied. With
            // any other value, the box is multiplied onto whatever matrix is current, which keeps
            // the pick matrix during selection. That path does not select projection mode itself,
            // so the caller must already have it current.
            GlControl2.MakeCurrent();
            if (selectsw == 0)
            {
                GL.MatrixMode(MatrixMode.Projection);
                GL.LoadIdentity();
            }
            {
                // A 12 by 12 box centred on the view axis with near 0.001 and far 20; this
                // projection does not depend on cameraType.
                Matrix4d fusyaMatrix = Matrix4d.CreateOrthographic(12.0d, 12.0d, 0.001d, 20.0d);
                GL.MultMatrix(ref fusyaMatrix);
            }
        }

        // モデル変換行列(視点移動、回転)を計算し単位行列にセットします
        private void ViewCube_SetModelViewTransform()
        {
            // Sets the viewport to the full control. It then replaces the model view with a
            // look-at matrix built from the cube camera position, target and up vector.
            GlControl2.MakeCurrent();
            GL.Viewport(0, 0, GlControl2.Width, GlControl2.Height);
            Matrix4d viewMatrix = Matrix4d.LookAt(ViewCubeCameraPos, ViewCubeTargetPos, ViewCubeCameraUpVec);
            GL.MatrixMode(MatrixMode.Modelview);
            GL.LoadIdentity();
            // LoadMatrix overwrites the identity just loaded, so the result is the look-at matrix
            // alone.
            GL.LoadMatrix(ref viewMatrix);
        }

        // DspNoの位置へ移動します
        private void ViewCube_CameraPos_Change(int DspNo)
        {
            // The current camera-to-target distance is kept, so only the viewing direction
            // changes.
            Vector3d Distvec = Vector3d.Subtract(ViewCubeCameraPos, ViewCubeTargetPos);     // 視点と注視点の差を求める
            double distance = Distvec.Length;                                           // 視点と注視点の距離確保

            // The up vector is reset to +Z on every call, replacing any other up vector set
            // before.
            ViewCubeCameraUpVec.X = 0.0d;                                               // カメラ方向ベクトル設定B
            ViewCubeCameraUpVec.Y = 0.0d;
            ViewCubeCameraUpVec.Z = 1.0d;

            ViewCubeCameraPos.X = ViewCubeTargetPos.X + distance;                       // カメラ視点位置設定B
            ViewCubeCameraPos.Y = ViewCubeTargetPos.Y;
            ViewCubeCameraPos.Z = ViewCubeTargetPos.Z;

            // 距離distanceの位置を度でverticalAngle, horizontalangleだけ回転します
            int verticalStep = (int)Conversion.Int((DspNo - 1) / 8.0d);
            Math.DivRem(DspNo - 1, 8, out int result);
            double verticalAngle = 45.0d * verticalStep;                                        // 上下
            double horizontalAngle = 45.0d * result;                                            // 水平 8方向
            // With up fixed at +Z, looking straight down would make the view direction parallel to
            // up. At 270.01 degrees the cosine is about 0.000175, so the camera sits that fraction
            // of the distance toward +X, just off the axis.
            if (DspNo == 49)                                                                   // 真下の場合は南から北へ移動（視線ロック回避）
            {
                verticalAngle = 270.01;
                horizontalAngle = 0.0;
            }
            // Spherical to Cartesian, with elevation measured from the XY plane and azimuth from
            // +X. The resulting vector keeps length distance.
            Distvec.X = distance * Math.Cos(verticalAngle * Math.PI / 180.0d) * Math.Cos(horizontalAngle * Math.PI / 180.0d);
            Distvec.Y = distance * Math.Cos(verticalAngle * Math.PI / 180.0d) * Math.Sin(horizontalAngle * Math.PI / 180.0d);
            Distvec.Z = distance * Math.Sin(verticalAngle * Math.PI / 180.0d);

            ViewCubeCameraPos = ViewCubeTargetPos + Distvec;                                    // カメラ位置計算
        }

        // 部品単位ピック結果表示用 体積、重心データ
        private class PartsVolume
        {
            public string Nm;   // 部品名称
            public double Vv;   // 体積
            public Vector3d Gp; // 重心

            /// <summary>
            /// An entry made with this constructor has an empty name and a zero volume and
            /// centroid, never a null name.
            /// </summary>
            public PartsVolume()
            {
                Nm = "";    // 部品名の初期化
                Vv = 0.0d;  // 体積の初期化
                Gp = new Vector3d();  // 重心配列の初期化
                Gp.X = 0.0d;
                Gp.Y = 0.0d;
                Gp.Z = 0.0d;
            }
            /// <summary>
            /// Arguments come in the order volume, centroid X, Y, Z, then name, which differs from
            /// the field order.
            /// </summary>
            public PartsVolume(double newV, double newX, double newY, double newZ, string newNm)
            {
                Vv = newV;      // 体積
                Gp = new Vector3d();
                Gp.X = newX;    // 重心
                Gp.Y = newY;    // 重心
                Gp.Z = newZ;    // 重心
                Nm = newNm;     // 部品名
            }
        }


        private void mnuViewCameraOrthographic_Click(object sender, EventArgs e)
        {
            // The sender's name is read by late binding and compared case-sensitively; ObjTst
            // gives 0 on a match. The orthographic item sets cameraType to 1 and any other sender
            // sets it to 0, each only if the value differs. Both views are still rebuilt and
            // redrawn in every case.
            if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewCameraOrthographic", false) == 0)
            {
                if (cameraType == 0)
                {
                    cameraType = 1;
                    mnuViewCameraOrthographic.Checked = true;
                    mnuViewCameraPerspective.Checked = false;
                }
            }
            else if (cameraType == 1)
            {
                cameraType = 0;
                mnuViewCameraOrthographic.Checked = false;
                mnuViewCameraPerspective.Checked = true;
            }
            // The main view is rebuilt first with its projection reset (argument 0), then the
            // cube. The cube keeps its fixed orthographic box whatever cameraType is.
            cameraPos_init();                       // カメラビュー初期化
            OpenTK_updateLightPosition();           // 照光源の位置を変更
            SetProjectionTransform(0);              // 投影変換行列計算
            GlControl1.Refresh();                   // リフレッシュ

            ViewCube_cameraPos_init();              // ViewCubeカメラビュー初期化
            ViewCube_SetProjectionTransform(0);     // ViewCubeモデルビュー行列計算
            GlControl2.Refresh();                   // Refresh実行
        }

        private void mnuViewNaviOrbit_Click(object sender, EventArgs e)
        {
            // All three checks are cleared first so exactly one ends checked. Any sender that is
            // neither the orbit nor the track item falls into mode 2. Orbit and mode 2 reset the
            // up vector to +Z after OpenTK_UpdatePositionUpward, while track keeps the current up
            // vector.
            mnuViewNaviOrbit.Checked = false;
            mnuViewNaviTrack.Checked = false;
            mnuViewNaviTrackB.Checked = false;

            if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewNaviOrbit", false) == 0)
            {
                cameraNavi = 0;
                mnuViewNaviOrbit.Checked = true;
                OpenTK_UpdatePositionUpward();   // カメラ方向ベクトルを真上へ更新
                cameraUpVec.X = 0.0d;            // カメラ方向ベクトル設定
                cameraUpVec.Y = 0.0d;
                cameraUpVec.Z = 1.0d;
            }
            else if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewNaviTrack", false) == 0)
            {
                cameraNavi = 1;
                mnuViewNaviTrack.Checked = true;
            }
            else
            {
                cameraNavi = 2;
                mnuViewNaviTrackB.Checked = true;
                OpenTK_UpdatePositionUpward();   // カメラ方向ベクトルを真上へ更新
                cameraUpVec.X = 0.0d;            // カメラ方向ベクトル設定
                cameraUpVec.Y = 0.0d;
                cameraUpVec.Z = 1.0d;
            }
        }

        private void mnuViewNaviRotCenter_Click(object sender, EventArgs e)
        {
            // Mode 0 takes the centre from targetPos and mode 1 from targetPosZero. Mode 2, the
            // fallback for any other sender, leaves RotationCenter as it is.
            if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewNaviRotCenterDisplay", false) == 0)
            {
                mnuViewNaviRotCenterDisplay.Checked = true;
                mnuViewNaviRotCenterObject.Checked = false;
                mnuViewNaviRotCenterSelectPoint.Checked = false;
                RotationCenterSw = 0;
                RotationCenter = targetPos;
            }
            else if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewNaviRotCenterObject", false) == 0)
            {
                mnuViewNaviRotCenterDisplay.Checked = false;
                mnuViewNaviRotCenterObject.Checked = true;
                mnuViewNaviRotCenterSelectPoint.Checked = false;
                RotationCenterSw = 1;
                RotationCenter = targetPosZero;
            }
            else
            {
                mnuViewNaviRotCenterDisplay.Checked = false;
                mnuViewNaviRotCenterObject.Checked = false;
                mnuViewNaviRotCenterSelectPoint.Checked = true;
                RotationCenterSw = 2;
            }
        }

        private void mnuViewFront_Click(object sender, EventArgs e)
        {
            // The menu item name picks a grid index that ViewCube_CameraPos_Change decodes: 5
            // front, 1 back, 3 left, 7 right, 21 top, 49 bottom. An unmatched sender keeps 0. Int
            // floors -0.125 to -1 and DivRem leaves remainder -1, so 0 decodes to elevation -45
            // and azimuth -45.
            int mode = 0;

            if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewFront", false) == 0)
                mode = 5;             // 前
            else if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewBack", false) == 0)
                mode = 1;        // 後
            else if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewLeft", false) == 0)
                mode = 3;        // 左
            else if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewRight", false) == 0)
                mode = 7;       // 右
            else if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewTop", false) == 0)
                mode = 21;        // 上
            else if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuViewBottom", false) == 0)
                mode = 49;     // 下

            CameraPos_Change(mode);                 // カメラ位置変更
            OpenTK_updateLightPosition();           // 照光源の位置を変更
            // The same index goes to the main camera and the cube camera, so both face the same
            // way. The selected cube part id is cleared before both controls redraw.
            ViewCube_CameraPos_Change(mode);        // ViewCubeカメラ位置変更
            ViewCube_SelectedPartId = 0;

            GlControl1.Refresh();                   // 画面更新
            GlControl2.Refresh();                   // Refresh実行

        }

        private void mnuViewReset_Click(object sender, EventArgs e)
        {
            // カメラスタイル透視投影
            cameraPos_init();               // カメラビュー初期化
            // cameraType is not touched, so a reset keeps the chosen projection style. Each view
            // is reinitialized, and its projection is rebuilt with argument 0 before the redraw.
            OpenTK_updateLightPosition();   // 照光源の位置を変更
            SetProjectionTransform(0);      // 投影変換行列計算

            // ViewCube カメラスタイル透視投影
            ViewCube_cameraPos_init();              // ViewCubeカメラビュー初期化
            ViewCube_SetProjectionTransform(0);     // ViewCubeモデルビュー行列計算

            GlControl1.Refresh();                   // リフレッシュ
            GlControl2.Refresh();                   // リフレッシュ
        }

        private void mnuPolygonFill_Click(object sender, EventArgs e)
        {
            // One handler serves both polygon items: the fill item toggles polygonFill and any
            // other sender toggles polygonLine. The two switches are independent, so both can be
            // on or both off. Only the main control redraws.
            if (ObjectType.ObjTst(NewLateBinding.LateGet(sender, null, "name", new object[0], null, null, null), "mnuPolygonFill", false) == 0)
            {
                if (polygonFill == 0)
                {
                    polygonFill = 1;
                    mnuPolygonFill.Checked = true;
                }
                else
                {
                    polygonFill = 0;
                    mnuPolygonFill.Checked = false;
                }
            }
            else
            {
                if (polygonLine == 0)
                {
                    polygonLine = 1;
                    mnuPolygonLine.Checked = true;
                }
                else
                {
                    polygonLine = 0;
                    mnuPolygonLine.Checked = false;
                }
            }
            GlControl1.Refresh();
        }

        private void mnuPickParts_Click(object sender, EventArgs e)
        {
            // モード = 11 部品単位ピック
            MouseState = 11;

            // TreeView1を隠します
            As_TreeView1.Visible = false;

            // ラベル設定
            Button1.Visible = false;
            // Each pick handler stores a mode code in MouseState (11 here, then 12, 13 and 15
            // below), hides the tree view and both buttons, and shows its prompt in Label1.
            Button2.Visible = false;
            Label1.Text = "部品単位で体積・重心を表示します。";
            Label1.Visible = true;
        }

        private void mnuPickPartsPnt_Click(object sender, EventArgs e)
        {
            // モード = 12 品点ピック
            MouseState = 12;

            // TreeView1を隠します
            As_TreeView1.Visible = false;

            // ラベル設定
            Button1.Visible = false;
            Button2.Visible = false;
            Label1.Text = "構成点の座標を表示します。";
            Label1.Visible = true;
        }

        private void mnuPickLength_Click(object sender, EventArgs e)
        {
            // モード = 13 距離ピック
            MouseState = 13;

            // TreeView1を隠します
            As_TreeView1.Visible = false;

            // ラベル設定
            Button1.Visible = false;
            Button2.Visible = false;
            // Mode 13 prompts for the first of the two points.
            Label1.Text = "2点間距離の1点目を選択してください。";
            Label1.Visible = true;
        }

        private void mnuPickPartsLy_Click(object sender, EventArgs e)
        {
            // モード = 15 レイヤ単位ピック
            MouseState = 15;

            // TreeView1を隠します
            As_TreeView1.Visible = false;

            // ラベル設定
            Button1.Visible = false;
            Button2.Visible = false;
            Label1.Text = "レイヤ単位で体積・重心を表示します。";
            Label1.Visible = true;
        }

        // 描画順位の並び替え
        private class ViewOrder
        {
            /// <summary>
            /// The parameterless constructor leaves every field zero. The other constructor copies
            /// its five arguments into LN, the centroid components and DT, in that order.
            /// </summary>
            public ViewOrder()
            {
                this.LN = 0;       // Lxの初期化(レイヤ)
                this.Gp = new Vector3d();          // 重心配列の初期化
                this.Gp.X = 0.0d;
                this.Gp.Y = 0.0d;
                this.Gp.Z = 0.0d;
                this.DT = 0.0d;    // 描画順位の初期化
            }
            public ViewOrder(int _LN, double _X, double _Y, double _Z, double _DT)
            {
                this.LN = _LN;  // Lx
                this.Gp = new Vector3d();
                this.Gp.X = _X; // X
                this.Gp.Y = _Y; // Y
                this.Gp.Z = _Z; // Z
                this.DT = _DT;  // DT
            }
            public int LN;  // レイヤ番号(Lx)
            public Vector3d Gp;// 重心(gp)
            public double DT;// 描画順位(距離の2乗)
        }

        private void mnuLightEdit_Click(object sender, EventArgs e)
        {
        }

        // メニュー設定データ取り出し
        public void GetMenuViewSetting()
        {
            // メニュー設定はレジストリへ保存します
            // 書き込み　SaveSetting("アプリケーション名","スイッチ名","データ名","変数名")
            // 読み出し　変数 = GetSetting("アプリケーション名","スイッチ名","データ名","")

            string swName = "MenuViewSetting";  // スイッチ名

            // レジストリ確認
            if (string.IsNullOrEmpty(Interaction.GetSetting("IfcMaker_RC", swName, "cameraType", "")))
            {
                // スイッチ取得 カメラ  1:平行投象 0:透視投象
                Interaction.SaveSetting("IfcMaker_RC", swName, "cameraType", cameraType.ToString());
            }
            // Like the cameraType check above, a missing or empty key is first seeded with the
            // current field value. On a first run the reads below then return these defaults
            // instead of an empty string, which int.Parse would reject.
            if (string.IsNullOrEmpty(Interaction.GetSetting("IfcMaker_RC", swName, "cameraNavi", "")))
            {
                // スイッチ取得 カメラ 0:軌道 1:Shift移動 2:探索
                Interaction.SaveSetting("IfcMaker_RC", swName, "cameraNavi", cameraNavi.ToString());
            }
            if (string.IsNullOrEmpty(Interaction.GetSetting("IfcMaker_RC", swName, "RotationCenterSw", "")))
            {
                // スイッチ取得 Nav カメラ回転中心
                Interaction.SaveSetting("IfcMaker_RC", swName, "RotationCenterSw", RotationCenterSw.ToString());
            }
            if (string.IsNullOrEmpty(Interaction.GetSetting("IfcMaker_RC", swName, "polygonFill", "")))
            {
                // スイッチ取得 ポリゴン内部表示 1:する 0:しない
                Interaction.SaveSetting("IfcMaker_RC", swName, "polygonFill", polygonFill.ToString());
            }
            if (string.IsNullOrEmpty(Interaction.GetSetting("IfcMaker_RC", swName, "polygonLine", "")))
            {
                // スイッチ取得 ポリゴン線描表示 1:する 0:しない
                Interaction.SaveSetting("IfcMaker_RC", swName, "polygonLine", polygonLine.ToString());
            }

            // カメラスタイル取得
            cameraType = int.Parse(Interaction.GetSetting("IfcMaker_RC", swName, "cameraType", ""));
            // チェック状況更新
            if (cameraType == 0)
            {
                // int.Parse above throws on stored text that is not an integer. Any stored value
                // other than 0 is shown as orthographic, while cameraType keeps the parsed number.
                mnuViewCameraOrthographic.Checked = false;
                mnuViewCameraPerspective.Checked = true;
            }
            else
            {
                mnuViewCameraOrthographic.Checked = true;
                mnuViewCameraPerspective.Checked = false;
            }

            // カメラ制御取得
            cameraNavi = int.Parse(Interaction.GetSetting("IfcMaker_RC", swName, "cameraNavi", ""));
            // チェック状況更新
            if (cameraNavi == 0)
            {
                // Mirrors the navigation handler: 0 is orbit, 1 is track, and any other value is
                // treated as mode 2. Orbit and mode 2 also reset the up vector to +Z.
                mnuViewNaviOrbit.Checked = true;
                mnuViewNaviTrack.Checked = false;
                mnuViewNaviTrackB.Checked = false;
                OpenTK_UpdatePositionUpward();   // カメラ方向ベクトルを真上へ更新
                cameraUpVec.X = 0.0d;            // カメラ方向ベクトル設定
                cameraUpVec.Y = 0.0d;
                cameraUpVec.Z = 1.0d;
            }
            else if (cameraNavi == 1)
            {
                mnuViewNaviOrbit.Checked = false;
                mnuViewNaviTrack.Checked = true;
                mnuViewNaviTrackB.Checked = false;
            }
            else
            {
                mnuViewNaviOrbit.Checked = false;
                mnuViewNaviTrack.Checked = false;
                mnuViewNaviTrackB.Checked = true;
                OpenTK_UpdatePositionUpward();   // カメラ方向ベクトルを真上へ更新
                cameraUpVec.X = 0.0d;            // カメラ方向ベクトル設定
                cameraUpVec.Y = 0.0d;
                cameraUpVec.Z = 1.0d;
            }

            // Nav カメラ回転中心取得
            RotationCenterSw = int.Parse(Interaction.GetSetting("IfcMaker_RC", swName, "RotationCenterSw", ""));
            // チェック状況更新
            if (RotationCenterSw == 0)
            {
                // Mirrors the rotation-centre handler; values other than 0 and 1 leave
                // RotationCenter unchanged.
                mnuViewNaviRotCenterDisplay.Checked = true;
                mnuViewNaviRotCenterObject.Checked = false;
                mnuViewNaviRotCenterSelectPoint.Checked = false;
                RotationCenter = targetPos;
            }
            else if (RotationCenterSw == 1)
            {
                mnuViewNaviRotCenterDisplay.Checked = false;
                mnuViewNaviRotCenterObject.Checked = true;
                mnuViewNaviRotCenterSelectPoint.Checked = false;
                RotationCenter = targetPosZero;
            }
            else
            {
                mnuViewNaviRotCenterDisplay.Checked = false;
                mnuViewNaviRotCenterObject.Checked = false;
                mnuViewNaviRotCenterSelectPoint.Checked = true;
            }

            // ポリゴン内部表示取得
            polygonFill = int.Parse(Interaction.GetSetting("IfcMaker_RC", swName, "polygonFill", ""));
            // チェック状況更新
            if (polygonFill == 0)
            {
                // For both polygon switches a non-zero value means on, which matches the 0 or 1
                // that the toggle handler writes.
                mnuPolygonFill.Checked = false;
            }
            else
            {
                mnuPolygonFill.Checked = true;
            }

            // ポリゴン線描表示取得
            polygonLine = int.Parse(Interaction.GetSetting("IfcMaker_RC", swName, "polygonLine", ""));
            // チェック状況更新
            if (polygonLine == 0)
            {
                mnuPolygonLine.Checked = false;
            }
            else
            {
                mnuPolygonLine.Checked = true;
            }
        }

        // メニュー設定データ保存
        public void SaveMenuViewSetting()
        {
            // メニュー設定はレジストリへ保存します
            string swName = "MenuViewSetting";                                // スイッチ名

            // スイッチ取得 カメラ  1:平行投象 0:透視投象
            Interaction.SaveSetting("IfcMaker_RC", swName, "cameraType", cameraType.ToString());
            // スイッチ取得 カメラ 0:軌道 1:Shift移動 2:探索
            Interaction.SaveSetting("IfcMaker_RC", swName, "cameraNavi", cameraNavi.ToString());
            // スイッチ取得 Nav カメラ回転中心
            Interaction.SaveSetting("IfcMaker_RC", swName, "RotationCenterSw", RotationCenterSw.ToString());
            // スイッチ取得 ポリゴン内部表示 1:する 0:しない
            Interaction.SaveSetting("IfcMaker_RC", swName, "polygonFill", polygonFill.ToString());
            // スイッチ取得 ポリゴン線描表示 1:する 0:しない
            Interaction.SaveSetting("IfcMaker_RC", swName, "polygonLine", polygonLine.ToString());

        }
    }
}
