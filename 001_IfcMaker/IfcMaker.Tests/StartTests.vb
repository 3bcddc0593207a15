Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    ''' <summary>
    ''' Dialogs are closed without an answer, which refuses the licence. The form must then be in
    ''' evaluation mode: both modes are -1, saving, output and the model view are disabled, and the
    ''' first section is selected.
    ''' </summary>
    <Fact>
    Public Sub Load_WithRefusedLicence_ShowsDefaultsInEvaluationMode()
        Dim f As RCForm = TestUtil.MainForm()
        Dim notice As String = TestUtil.CloseDialogsDuring(Sub() f.Show())

        Assert.Contains("評価版モード", notice)
        Assert.Equal(-1, SP_MODE)
        Assert.Equal(-1, NetMode)
        Assert.False(f.FSaveMenuItem.Enabled)
        Assert.False(f.ModelOutputMenuItem.Enabled)
        Assert.False(f.BtnModelView.Enabled)
        Assert.Equal("IfcMaker - RC横桟橋", f.Text)
        Assert.Same(f.TreeView1.Nodes(0).Nodes(0), f.TreeView1.SelectedNode)
    End Sub

    <Fact>
    Public Sub Marume_RoundsHalfAwayFromZero()
        ' Through Decimal, 2.675 is exactly 2.675, so the half rounds up; -1.45 rounds away from
        ' zero to -1.5.
        Assert.Equal(2.68, CalMarume.marume(2.675, 2))
        Assert.Equal(-1.5, CalMarume.marume(-1.45, 1))
        Assert.Equal(0.123, CalMarume.marume(0.1234, 3))
    End Sub

    <Fact>
    Public Sub ProtectAttest_KeepsModeUnlessNetModeAsksTheLicence()
        TestUtil.MainForm()
        NetMode = 0
        SP_MODE = 0
        Chk_Protect_Attest()
        Assert.Equal(0, SP_MODE)
        Assert.True(TestUtil.MainForm().FSaveMenuItem.Enabled)

        NetMode = 99
        TestUtil.CloseDialogsDuring(Sub() Chk_Protect_Attest())
        Assert.Equal(-1, SP_MODE)
        Assert.Equal(-1, NetMode)
        Assert.False(TestUtil.MainForm().FRecentMenuItem5.Enabled)
    End Sub
End Class
