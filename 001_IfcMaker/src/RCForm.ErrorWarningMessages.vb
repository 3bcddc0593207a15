' Checks the form's bridge-deck input values, shows what is wrong in a message box, and sets up
' the OpenGL view once its control loads. ErrorMessageView finds hard input errors and returns 1
' if any exist, which means no model can be built. WarningMessageView checks beam spacing and fit,
' asks the user whether to continue, and returns the answer as 0 or 1. Both functions only read
' form-level fields that other code fills in; the one exception is TobanB, which ErrorMessageView
' reloads from its text box. GlControl1_Load sets the depth, culling and lighting state that later
' drawing on GlControl1 relies on.
Imports OpenTK.Graphics.OpenGL

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 0 when every check passes and 1 otherwise. Each failing field label goes into one of
    ''' three lists, and the list sets the range the message asks for: list 1 means "0 &lt; N", list
    ''' 2 means "0 &lt;= N", and list 3 means "2 &lt;= N &lt;= 20". The message box is shown with
    ''' Show(Me), so it does not block and the caller gets its result right away.
    ''' </summary>
    Public Function ErrorMessageView() As Integer
        Dim strErrorMess1 As List(Of String)
        Dim strErrorMess2 As List(Of String)
        Dim strErrorMess3 As List(Of String)
        strErrorMess1 = New List(Of String)
        strErrorMess2 = New List(Of String)
        strErrorMess3 = New List(Of String)

        ' errorMB is a form-level field that keeps the box from an earlier call. It is closed
        ' first so that a failed check does not leave old error boxes stacked on the screen.
        If errorMB IsNot Nothing Then
            errorMB.Close()
        End If
        If AllL <= 0 Then
            strErrorMess1.Add("基本条件-延長")
        End If
        If AllB <= 0 Then
            strErrorMess1.Add("基本条件-幅")
        End If
        ' Both beam counts must be between 2 and 20 inclusive. For example, 1 and 21 fail, while 2
        ' and 20 pass. The loops below use these counts as the upper bounds for the HariL, HariB,
        ' Stg, Kkf and KuiN indices.
        If cntHariL < 2 Or cntHariL > 20 Then
            strErrorMess3.Add("基本条件-法平方向梁数")
        End If
        If cntHariB < 2 Or cntHariB > 20 Then
            strErrorMess3.Add("基本条件-法直方向梁数")
        End If
        If HosouT < 0 Then
            strErrorMess2.Add("基本条件-舗装厚")
        End If
        If ShobanT < 0 Then
            strErrorMess2.Add("基本条件-床版厚")
        End If
        ' The five per-zone slab thicknesses in ShobanT2 are checked only when ShobanSw is 1. For
        ' any other value, only the single ShobanT is checked.
        If ShobanSw = 1 Then
            If ShobanT2(0) < 0 Then
                strErrorMess2.Add("基本条件-床版厚-内部")
            End If
            If ShobanT2(1) < 0 Then
                strErrorMess2.Add("基本条件-床版厚-海側")
            End If
            If ShobanT2(2) < 0 Then
                strErrorMess2.Add("基本条件-床版厚-陸側")
            End If
            If ShobanT2(3) < 0 Then
                strErrorMess2.Add("基本条件-床版厚-左側")
            End If
            If ShobanT2(4) < 0 Then
                strErrorMess2.Add("基本条件-床版厚-右側")
            End If
        End If
        If TobanT < 0 Then
            strErrorMess2.Add("基本条件-渡版厚")
        End If
        If TobanB < 0 Then
            strErrorMess2.Add("基本条件-渡版幅")
        End If
        TobanB = Val(TxtTobanB.Text)
        If TobanTH < 0 Then
            strErrorMess2.Add("基本条件-渡版舗装厚")
        End If

        ' cntTp counts beams whose height is not positive. It is used only when the height switch
        ' is 0 and is reset before the second beam loop.
        Dim cntTp As Integer
        cntTp = 0
        ' HariL has cntHariB entries. Each beam is labelled with a column name from
        ' CalTool.n2column of its 1-based index.
        For cnti As Integer = 0 To cntHariB - 1
            If HariL(cnti).B <= 0 Then
                strErrorMess1.Add("法線平行方向梁-梁" & CalTool.n2column(cnti + 1) & "-幅")
            End If
            If HariL(cnti).Pitch <= 0 Then
                strErrorMess1.Add("法線平行方向梁-梁" & CalTool.n2column(cnti + 1) & "-間隔")
            End If

            ' When HariLHeightSw is 0, beams with zero or negative heights are allowed one by one.
            ' Only the case where all of them are non-positive is reported, by the check after the
            ' loop. For example, heights 0, 0 and 1.2 pass. When the switch is anything else, each
            ' beam's height must be positive on its own.
            If HariLHeightSw = 0 Then
                If HariL(cnti).H <= 0 Then
                    cntTp = cntTp + 1
                End If
            Else
                If HariL(cnti).H <= 0 Then
                    strErrorMess1.Add("法線平行方向梁-梁" & CalTool.n2column(cnti + 1) & "-高さ")
                End If
            End If
            ' Beam lengths are checked only when HariLLengthSw is 1.
            If HariLLengthSw = 1 Then
                If HariL(cnti).L <= 0 Then
                    strErrorMess1.Add("法線平行方向梁-梁" & CalTool.n2column(cnti + 1) & "-長さ")
                End If
            End If
        Next cnti
        If HariLHeightSw = 0 Then
            If cntTp = cntHariB Then
                strErrorMess1.Add("法線平行方向梁-梁高さ")
            End If
        End If

        cntTp = 0
        ' This mirrors the loop above for the other beam direction. HariB has cntHariL entries,
        ' and its labels use plain 1-based numbers instead of column names.
        For cnti As Integer = 0 To cntHariL - 1
            If HariB(cnti).B <= 0 Then
                strErrorMess1.Add("法線直角方向梁-梁" + (cnti + 1).ToString + "-幅")
            End If
            If HariB(cnti).Pitch <= 0 Then
                strErrorMess1.Add("法線直角方向梁-梁" + (cnti + 1).ToString + "-間隔")
            End If

            If HariBHeightSw = 0 Then
                If HariB(cnti).H <= 0 Then
                    cntTp = cntTp + 1
                End If
            Else
                If HariB(cnti).H <= 0 Then
                    strErrorMess1.Add("法線直角方向梁-梁" + (cnti + 1).ToString + "-高さ")
                End If
            End If
            If HariBLengthSw = 1 Then
                If HariB(cnti).L <= 0 Then
                    strErrorMess1.Add("法線直角方向梁-梁" + (cnti + 1).ToString + "-長さ")
                End If
            End If
        Next cnti
        If HariBHeightSw = 0 Then
            If cntTp = cntHariL Then
                strErrorMess1.Add("法線直角方向梁-梁高さ")
            End If
        End If
        ' Each small-beam pair (B, H) follows one rule: both zero is allowed, and if one is
        ' positive the other must be too (list 1). Otherwise a negative value goes to list 2. For
        ' example, B=0 and H=0.5 reports width under "0 < N", while B=-1 and H=0 reports width
        ' under "0 <= N". The same pattern repeats below for the Stg and Hn values.
        If HarisUmi.B <= 0 And HarisUmi.H > 0 Then
            strErrorMess1.Add("小梁-海側-幅")
        ElseIf HarisUmi.B < 0 Then
            strErrorMess2.Add("小梁-海側-幅")
        End If
        If HarisUmi.H <= 0 And HarisUmi.B > 0 Then
            strErrorMess1.Add("小梁-海側-高さ")
        ElseIf HarisUmi.H < 0 Then
            strErrorMess2.Add("小梁-海側-高さ")
        End If
        If HarisRiku.B <= 0 And HarisRiku.H > 0 Then
            strErrorMess1.Add("小梁-陸側-幅")
        ElseIf HarisRiku.B < 0 Then
            strErrorMess2.Add("小梁-陸側-幅")
        End If
        If HarisRiku.H <= 0 And HarisRiku.B > 0 Then
            strErrorMess1.Add("小梁-陸側-高さ")
        ElseIf HarisRiku.H < 0 Then
            strErrorMess2.Add("小梁-陸側-高さ")
        End If
        If HarisLeft.B <= 0 And HarisLeft.H > 0 Then
            strErrorMess1.Add("小梁-左側-幅")
        ElseIf HarisLeft.B < 0 Then
            strErrorMess2.Add("小梁-左側-幅")
        End If
        If HarisLeft.H <= 0 And HarisLeft.B > 0 Then
            strErrorMess1.Add("小梁-左側-高さ")
        ElseIf HarisLeft.H < 0 Then
            strErrorMess2.Add("小梁-左側-高さ")
        End If
        If HarisRight.B <= 0 And HarisRight.H > 0 Then
            strErrorMess1.Add("小梁-右側-幅")
        ElseIf HarisRight.B < 0 Then
            strErrorMess2.Add("小梁-右側-幅")
        End If
        If HarisRight.H <= 0 And HarisRight.B > 0 Then
            strErrorMess1.Add("小梁-右側-高さ")
        ElseIf HarisRight.H < 0 Then
            strErrorMess2.Add("小梁-右側-高さ")
        End If

        ' The product is tested so the joint table is read only when both counts are non-zero.
        ' When StgSetSw is 0, only entry 0 of each row is checked and it is labelled as "1".
        ' Otherwise, every entry from 0 to cntHariL-1 is checked with its own number.
        If cntHariB * cntHariL > 0 Then
            For cnti As Integer = 0 To cntHariB - 1
                If StgSetSw = 0 Then
                    If Stg(cnti)(0).Umi < 0 Then
                        strErrorMess2.Add("接合部(法線平行方向梁と法線直角方向梁)-梁" & CalTool.n2column(cnti + 1) & "-1-a")
                    End If
                    If Stg(cnti)(0).Riku < 0 Then
                        strErrorMess2.Add("接合部(法線平行方向梁と法線直角方向梁)-梁" & CalTool.n2column(cnti + 1) & "-1-b")
                    End If
                    If Stg(cnti)(0).Left < 0 Then
                        strErrorMess2.Add("接合部(法線平行方向梁と法線直角方向梁)-梁" & CalTool.n2column(cnti + 1) & "-1-c")
                    End If
                    If Stg(cnti)(0).Right < 0 Then
                        strErrorMess2.Add("接合部(法線平行方向梁と法線直角方向梁)-梁" & CalTool.n2column(cnti + 1) & "-1-d")
                    End If
                Else
                    For cntj As Integer = 0 To cntHariL - 1
                        If Stg(cnti)(cntj).Umi < 0 Then
                            strErrorMess2.Add("接合部(法線平行方向梁と法線直角方向梁)-梁" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-a")
                        End If
                        If Stg(cnti)(cntj).Riku < 0 Then
                            strErrorMess2.Add("接合部(法線平行方向梁と法線直角方向梁)-梁" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-b")
                        End If
                        If Stg(cnti)(cntj).Left < 0 Then
                            strErrorMess2.Add("接合部(法線平行方向梁と法線直角方向梁)-梁" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-c")
                        End If
                        If Stg(cnti)(cntj).Right < 0 Then
                            strErrorMess2.Add("接合部(法線平行方向梁と法線直角方向梁)-梁" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-d")
                        End If
                    Next cntj
                End If
            Next cnti
        End If
        ' Umi and Left of StgHsA, StgHsB and StgHsC are checked as a pair, under the same rule as
        ' the small beams: both zero is allowed, and one positive needs the other positive.
        If StgHsA.Umi <= 0 And StgHsA.Left > 0 Then
            strErrorMess1.Add("接合部(その他)-法線平行方向と小梁-法直方向")
        ElseIf StgHsA.Umi < 0 Then
            strErrorMess2.Add("接合部(その他)-法線平行方向と小梁-法直方向")
        End If
        If StgHsA.Left <= 0 And StgHsA.Umi > 0 Then
            strErrorMess1.Add("接合部(その他)-法線平行方向と小梁-法平方向")
        ElseIf StgHsA.Left < 0 Then
            strErrorMess2.Add("接合部(その他)-法線平行方向と小梁-法平方向")
        End If
        If StgHsB.Umi <= 0 And StgHsB.Left > 0 Then
            strErrorMess1.Add("接合部(その他)-法線直角方向と小梁-法直方向")
        ElseIf StgHsB.Umi < 0 Then
            strErrorMess2.Add("接合部(その他)-法線直角方向と小梁-法直方向")
        End If
        If StgHsB.Left <= 0 And StgHsB.Umi > 0 Then
            strErrorMess1.Add("接合部(その他)-法線直角方向と小梁-法平方向")
        ElseIf StgHsB.Left < 0 Then
            strErrorMess2.Add("接合部(その他)-法線直角方向と小梁-法平方向")
        End If

        If StgHsC.Umi <= 0 And StgHsC.Left > 0 Then
            strErrorMess1.Add("接合部(その他)-小梁と小梁-法直方向")
        ElseIf StgHsC.Umi < 0 Then
            strErrorMess2.Add("接合部(その他)-小梁と小梁-法直方向")
        End If
        If StgHsC.Left <= 0 And StgHsC.Umi > 0 Then
            strErrorMess1.Add("接合部(その他)-小梁と小梁-法平方向")
        ElseIf StgHsC.Left < 0 Then
            strErrorMess2.Add("接合部(その他)-小梁と小梁-法平方向")
        End If

        ' Widening entries follow the same single-row or all-rows choice as the joints, this time
        ' driven by KkfSetSw. When Tp is 0, only Ba, Bb and Ha are checked. For any other Tp, Bc
        ' and Bd are also checked. Suffixes a to d and h in the label name the field.
        If cntHariB * cntHariL > 0 Then
            For cnti As Integer = 0 To cntHariB - 1
                If KkfSetSw = 0 Then
                    If Kkf(cnti)(0).Tp = 0 Then
                        If Kkf(cnti)(0).Ba < 0 Then
                            strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-1-a")
                        End If
                        If Kkf(cnti)(0).Bb < 0 Then
                            strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-1-b")
                        End If
                        If Kkf(cnti)(0).Ha < 0 Then
                            strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-1-h")
                        End If
                    Else
                        If Kkf(cnti)(0).Ba < 0 Then
                            strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-1-a")
                        End If
                        If Kkf(cnti)(0).Bb < 0 Then
                            strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-1-b")
                        End If
                        If Kkf(cnti)(0).Bc < 0 Then
                            strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-1-c")
                        End If
                        If Kkf(cnti)(0).Bd < 0 Then
                            strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-1-d")
                        End If
                        If Kkf(cnti)(0).Ha < 0 Then
                            strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-1-h")
                        End If
                    End If
                Else
                    For cntj As Integer = 0 To cntHariL - 1
                        If Kkf(cnti)(cntj).Tp = 0 Then
                            If Kkf(cnti)(cntj).Ba < 0 Then
                                strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-a")
                            End If
                            If Kkf(cnti)(cntj).Bb < 0 Then
                                strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-b")
                            End If
                            If Kkf(cnti)(cntj).Ha < 0 Then
                                strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-h")
                            End If

                        Else
                            If Kkf(cnti)(cntj).Ba < 0 Then
                                strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-a")
                            End If
                            If Kkf(cnti)(cntj).Bb < 0 Then
                                strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-b")
                            End If
                            If Kkf(cnti)(cntj).Bc < 0 Then
                                strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-c")
                            End If
                            If Kkf(cnti)(cntj).Bd < 0 Then
                                strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-d")
                            End If
                            If Kkf(cnti)(cntj).Ha < 0 Then
                                strErrorMess2.Add("拡幅部-" & CalTool.n2column(cnti + 1) & "-" & (cntj + 1).ToString & "-h")
                            End If
                        End If
                    Next cntj
                End If
            Next cnti
        End If

        ' The haunch width HnSs and height HnHs are checked as a pair: both zero is allowed, and
        ' if one is positive the other must be positive.
        If HnSs <= 0 And HnHs > 0 Then
            strErrorMess1.Add("ハンチ-寸法-幅")
        ElseIf HnSs < 0 Then
            strErrorMess2.Add("ハンチ-寸法-幅")
        End If
        If HnHs <= 0 And HnSs > 0 Then
            strErrorMess1.Add("ハンチ-寸法-高さ")
        ElseIf HnHs < 0 Then
            strErrorMess2.Add("ハンチ-寸法-高さ")
        End If

        ' The label takes its column letter from the inner index cntj and its number from the
        ' outer index cnti.
        For cnti As Integer = 0 To cntHariB - 1
            For cntj As Integer = 0 To cntHariL - 1
                If KuiN(cnti)(cntj) < 0 Then
                    strErrorMess2.Add("梁毎の杭本数-" & CalTool.n2column(cntj + 1) & "-" & (cnti + 1).ToString)
                End If
            Next cntj
        Next cnti

        ' Each pile is labelled from its own Bno and Lno fields, not from its position in KuiA, so
        ' several piles can share a label.
        For cnti As Integer = 0 To cntAllKui - 1
            If KuiA(cnti).fai <= 0 Then
                strErrorMess1.Add("杭諸元-" & CalTool.n2column(KuiA(cnti).Bno + 1) & "-" & (KuiA(cnti).Lno + 1).ToString & "-杭径")
            End If
            If KuiA(cnti).T1 <= 0 Then
                strErrorMess1.Add("杭諸元-" & CalTool.n2column(KuiA(cnti).Bno + 1) & "-" & (KuiA(cnti).Lno + 1).ToString & "-厚さ")
            End If
            If KuiA(cnti).La <= 0 Then
                strErrorMess1.Add("杭諸元-" & CalTool.n2column(KuiA(cnti).Bno + 1) & "-" & (KuiA(cnti).Lno + 1).ToString & "-杭長")
            End If
            ' The embedment length Lu is checked only when psw is 1.
            If KuiA(cnti).psw = 1 Then
                If KuiA(cnti).Lu < 0 Then
                    strErrorMess2.Add("杭諸元-" & CalTool.n2column(KuiA(cnti).Bno + 1) & "-" & (KuiA(cnti).Lno + 1).ToString & "-埋込長")
                End If
            End If
            If KuiA(cnti).L1 < 0 Then
                strErrorMess2.Add("杭諸元-" & CalTool.n2column(KuiA(cnti).Bno + 1) & "-" & (KuiA(cnti).Lno + 1).ToString & "-上杭長")
            End If
            ' A second thickness T2 is required only when an upper pile length L1 is given. When
            ' L1 is 0, T2 is ignored.
            If KuiA(cnti).L1 > 0 Then
                If KuiA(cnti).T2 <= 0 Then
                    strErrorMess1.Add("杭諸元-" & CalTool.n2column(KuiA(cnti).Bno + 1) & "-" & (KuiA(cnti).Lno + 1).ToString & "-厚さ2")
                End If
            End If
        Next cnti

        If HariKkfNo < 0 Then
            strErrorMess2.Add("その他-係船柱基礎による梁拡幅-対象梁No")
        End If
        If HariKkfB < 0 Then
            strErrorMess2.Add("その他-係船柱基礎による梁拡幅-拡幅幅")
        End If

        ' All three lists must be empty for the function to return 0. An empty list adds no
        ' heading to the detail text.
        If strErrorMess1.Count = 0 And strErrorMess2.Count = 0 And strErrorMess3.Count = 0 Then
            ErrorMessageView = 0
        Else
            Dim message As String
            Dim strErrorDetail As String
            Dim strErrorLines1 As String
            Dim strErrorLines2 As String
            Dim strErrorLines3 As String
            message = ""
            strErrorDetail = ""
            strErrorLines1 = ""
            strErrorLines2 = ""
            strErrorLines3 = ""

            message = "以下の寸法Nが正しく入力されていないため、3Dモデルが作成できません。"
            ' The list's lines are joined with newlines and no newline after the last one. The
            ' block then ends with two newlines. For example, two entries give the heading, A, B,
            ' and a blank line.
            If strErrorMess1.Count > 0 Then
                strErrorDetail &= "・「0 < N」になるように入力してください" & Environment.NewLine
                For strcnti As Integer = 0 To strErrorMess1.Count - 1
                    If strcnti = strErrorMess1.Count - 1 Then
                        strErrorLines1 &= strErrorMess1(strcnti)
                    Else
                        strErrorLines1 &= strErrorMess1(strcnti) & Environment.NewLine
                    End If
                Next
                strErrorDetail &= strErrorLines1 & Environment.NewLine & Environment.NewLine
            End If
            If strErrorMess2.Count > 0 Then
                strErrorDetail &= "・「0 <= N」になるように入力してください" & Environment.NewLine
                For strcnti As Integer = 0 To strErrorMess2.Count - 1
                    If strcnti = strErrorMess2.Count - 1 Then
                        strErrorLines2 &= strErrorMess2(strcnti)
                    Else
                        strErrorLines2 &= strErrorMess2(strcnti) & Environment.NewLine
                    End If
                Next
                strErrorDetail &= strErrorLines2 & Environment.NewLine & Environment.NewLine
            End If
            If strErrorMess3.Count > 0 Then
                strErrorDetail &= "・「2 <= N <= 20」になるように入力してください" & Environment.NewLine
                For strcnti As Integer = 0 To strErrorMess3.Count - 1
                    If strcnti = strErrorMess3.Count - 1 Then
                        strErrorLines3 &= strErrorMess3(strcnti)
                    Else
                        strErrorLines3 &= strErrorMess3(strcnti) & Environment.NewLine
                    End If
                Next
                strErrorDetail &= strErrorLines3 & Environment.NewLine & Environment.NewLine
            End If

            ' The last argument, 0, is the mode passed to MessageBoxER for this error box. The
            ' warning box below passes 2 and reads a result back.
            errorMB = New MessageBoxER("入力値エラー", message, strErrorDetail, 0)
            errorMB.Show(Me)

            ErrorMessageView = 1
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when there is nothing to warn about or the dialog's result is 0, and 1 otherwise.
    ''' It indexes HariL(0), HariB(0) and the last entries directly, so it expects the counts that
    ''' ErrorMessageView has already checked.
    ''' </summary>
    Public Function WarningMessageView() As Integer
        Dim strWarning As List(Of String)
        strWarning = New List(Of String)

        Dim resultMB As Integer
        resultMB = 0

        ' Each Pitch acts as the distance from the previous beam's centre, or from the edge for
        ' the first beam. amariL is therefore what is left from the last beam's centre to the far
        ' edge. For example, AllB=10 with pitches 2, 3 and 3 gives amariL = 10-8 = 2.
        Dim sumHariL As Double
        sumHariL = 0
        For cnti As Integer = 0 To cntHariB - 1
            sumHariL = sumHariL + HariL(cnti).Pitch
        Next cnti
        Dim amariL As Double
        amariL = 0
        amariL = AllB - sumHariL

        Dim sumHariB As Double
        sumHariB = 0
        For cnti As Integer = 0 To cntHariL - 1
            sumHariB = sumHariB + HariB(cnti).Pitch
        Next cnti
        Dim amariB As Double
        amariB = 0
        amariB = AllL - sumHariB

        ' Pitch minus half the width is the clear gap between the edge and the first beam's face.
        ' A warning is raised when that gap is no wider than a non-zero edge small beam. For
        ' example, Pitch 1.0, B 0.6 and HarisUmi.B 0.8 give 0.7 <= 0.8, so a warning is added.
        If HariL(0).Pitch - HariL(0).B / 2 <= HarisUmi.B And HarisUmi.B > 0 Then
            strWarning.Add("・法線平行方向梁のA列目が小梁と接触している")
        End If
        If HariL(0).Pitch - HariL(0).B / 2 <= 0 Then
            strWarning.Add("・法線平行方向梁のA列目が上部工内に収まっていない")
        End If
        ' Two neighbouring beams touch when the sum of their half-widths reaches the pitch between
        ' them. For example, widths 0.6 and 0.8 with pitch 0.7 give 0.7 >= 0.7. Columns are
        ' lettered from "A" with Chr(Asc("A") + index), so cnti=1 compares A and B.
        For cnti As Integer = 1 To cntHariB - 1
            If (HariL(cnti - 1).B / 2 + HariL(cnti).B / 2) >= HariL(cnti).Pitch Then
                strWarning.Add("・法線平行方向梁の" & Chr(Asc("A") + cnti - 1) & "列目と" & Chr(Asc("A") + cnti) & "列目が接触している")
            End If
        Next cnti
        ' The last beam is checked against the far edge using the remaining distance amariL, in
        ' the same way the first beam is checked against the near edge.
        If amariL - HariL(cntHariB - 1).B / 2 <= HarisRiku.B And HarisRiku.B > 0 Then
            strWarning.Add("・法線平行方向梁の" & Chr(Asc("A") + cntHariB - 1) & "列目が小梁と接触している")
        End If
        If amariL - HariL(cntHariB - 1).B / 2 <= 0 Then
            strWarning.Add("・法線平行方向梁の" & Chr(Asc("A") + cntHariB - 1) & "列目が上部工内に収まっていない")
        End If

        ' The same checks are run for the other direction. Widths come from HariB, the edge beams
        ' are HarisLeft and HarisRight, the remainder is measured against AllL, and labels use
        ' numbers instead of letters.
        If HariB(0).Pitch - HariB(0).B / 2 <= HarisLeft.B And HarisLeft.B > 0 Then
            strWarning.Add("・法線直角方向梁の1列目が小梁と接触している")
        End If
        If HariB(0).Pitch - HariB(0).B / 2 <= 0 Then
            strWarning.Add("・法線直角方向梁の1列目が上部工内に収まっていない")
        End If
        For cnti As Integer = 1 To cntHariL - 1
            If (HariB(cnti - 1).B / 2 + HariB(cnti).B / 2) >= HariB(cnti).Pitch Then
                strWarning.Add("・法線直角方向梁の" & (cnti).ToString & "列目と" & (cnti + 1).ToString & "列目が接触している")
            End If
        Next cnti
        If amariB - HariB(cntHariL - 1).B / 2 <= HarisRight.B And HarisRight.B > 0 Then
            strWarning.Add("・法線直角方向梁の" & cntHariL.ToString & "列目が小梁と接触している")
        End If
        If amariB - HariB(cntHariL - 1).B / 2 <= 0 Then
            strWarning.Add("・法線直角方向梁の" & cntHariL.ToString & "列目が上部工内に収まっていない")
        End If

        ' When there are no warnings, the function returns 0 without showing a dialog, so the
        ' caller goes on as if the user had agreed.
        If strWarning.Count = 0 Then
            WarningMessageView = 0
        Else
            Dim message As String
            Dim strWarning2 As String
            Dim errorWarningMB As MessageBoxER

            message = "以下の理由により、正しい形状で3Dモデルが作成出来ない場合があります。" & vbCrLf & "3Dモデルを作成してもよろしいですか？"
            strWarning2 = ""
            ' The lines are joined with vbCrLf and nothing is added after the last one. Exit For
            ' on the last entry ends the loop at the same point it would end anyway.
            For strcnti As Integer = 0 To strWarning.Count - 1
                If strcnti = strWarning.Count - 1 Then
                    strWarning2 &= strWarning(strcnti)
                    Exit For
                Else
                    strWarning2 &= strWarning(strcnti) & vbCrLf
                End If
            Next

            errorWarningMB = New MessageBoxER("入力値警告", message, strWarning2, 2)
            ' ShowDialog blocks until the user closes the box, so result can be read straight
            ' after. The box is disposed here because it is not kept in a field, unlike errorMB.
            errorWarningMB.ShowDialog()

            If errorWarningMB.result = 0 Then
                resultMB = 0
            Else
                resultMB = 1
            End If
            errorWarningMB.Dispose()
            WarningMessageView = resultMB
        End If
    End Function

    ''' <summary>
    ''' MakeCurrent has to run first so that the GL calls after it change this control's context and
    ''' not some other one. Depth testing and back-face culling make front-facing, nearer surfaces
    ''' hide the others.
    ''' </summary>
    Private Sub GlControl1_Load(sender As Object, e As EventArgs) Handles GlControl1.Load
        GlControl1.MakeCurrent()
        GL.Enable(EnableCap.DepthTest)
        GL.Enable(EnableCap.CullFace)
        GL.CullFace(CullFaceMode.Back)
        Dim depthBits As Integer
        GL.GetInteger(GetPName.DepthBits, depthBits)
        GL.Enable(EnableCap.LineSmooth)

        ' Light0 gets grey ambient (0.3), diffuse (0.7) and specular (0.3) colours, each with
        ' alpha 0. The arrays are filled before the GL.Light calls that pass them.
        AmbientColor(0) = 0.3F
        AmbientColor(1) = AmbientColor(0)
        AmbientColor(2) = AmbientColor(0)
        AmbientColor(3) = 0.0F
        DiffuseColor(0) = 0.7F
        DiffuseColor(1) = DiffuseColor(0)
        DiffuseColor(2) = DiffuseColor(0)
        DiffuseColor(3) = 0.0F
        SpecularColor(0) = 0.3F
        SpecularColor(1) = SpecularColor(0)
        SpecularColor(2) = SpecularColor(0)
        SpecularColor(3) = 0.0F

        GL.Enable(EnableCap.Lighting)
        GL.Light(LightName.Light0, LightParameter.Ambient, AmbientColor)
        GL.Light(LightName.Light0, LightParameter.Diffuse, DiffuseColor)
        GL.Light(LightName.Light0, LightParameter.Specular, SpecularColor)
        GL.Enable(EnableCap.Light0)
    End Sub

End Class
End Namespace
