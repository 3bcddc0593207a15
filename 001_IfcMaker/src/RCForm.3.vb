Imports System.Drawing.Text
Imports IfcMaker.UserControlMkr
Imports OpenTK.Graphics.OpenGL
Imports OpenTK.GLControl

Namespace IfcMaker
Partial Public Class RCForm
    Inherits Form

    ''' <summary>
    ''' Each group is flagged RequiredInput when either checked value is zero, otherwise reset to
    ''' None, so rerunning this clears flags set by an earlier call.
    ''' </summary>
    Public Sub checkHanti()
        If RCData.hr.hh.jo.hhb.jhpk.jp = 0 Or RCData.hr.hh.jo.hhb.jhpk.jra = 0 Then
            RCData.hr.hh.jo.hhb.jhpk.jk = ErrorType.RequiredInput
        Else
            RCData.hr.hh.jo.hhb.jhpk.jk = ErrorType.None
        End If

        If RCData.hr.hh.jo.hhb.jhrak.jp = 0 Or RCData.hr.hh.jo.hhb.jhrak.jra = 0 Then
            RCData.hr.hh.jo.hhb.jhrak.jk = ErrorType.RequiredInput
        Else
            RCData.hr.hh.jo.hhb.jhrak.jk = ErrorType.None
        End If

        If RCData.hr.hh.jo.hhb.jkk.jp = 0 Or RCData.hr.hh.jo.hhb.jkk.jra = 0 Then
            RCData.hr.hh.jo.hhb.jkk.jk = ErrorType.RequiredInput
        Else
            RCData.hr.hh.jo.hhb.jkk.jk = ErrorType.None
        End If
    End Sub
    ''' <summary>
    ''' RCData.Hr.hantiData.HantiWH => Hr.HantiRect.Myセット
    ''' </summary>
    Public Sub copyHantiWH()
        ' Overwrites whatever width and height hra held before with the values from hp.
        RCData.hr.hh.hh.hhb.hra.hw = RCData.hr.hh.hh.hhb.hp.hw
        RCData.hr.hh.hh.hhb.hra.hh = RCData.hr.hh.hh.hhb.hp.hh
    End Sub
End Class
End Namespace
