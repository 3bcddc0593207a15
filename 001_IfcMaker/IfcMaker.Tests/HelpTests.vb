Imports System.IO

Public Class HelpTests
    ''' <summary>
    ''' Each click flips both the menu check and the stored VerCheckFlag. Clicking twice restores
    ''' the original setting.
    ''' </summary>
    <Fact>
    Public Sub UpdateCheckChoice_IsKeptWhereStartupReadsIt()
        Dim f As RCForm = TestUtil.MainForm()
        Dim before As Boolean = g_VerCheckFlag
        TestUtil.CallPrivate(f, "HpUpdateChkMenuItem_Click", f, EventArgs.Empty)
        Assert.Equal(Not before, f.HpUpdateChkMenuItem.Checked)
        Assert.Equal((Not before).ToString(), GetSetting("IfcMaker_RC", "Settings", "VerCheckFlag", "False"))
        TestUtil.CallPrivate(f, "HpUpdateChkMenuItem_Click", f, EventArgs.Empty)
        Assert.Equal(before.ToString(), GetSetting("IfcMaker_RC", "Settings", "VerCheckFlag", "False"))
    End Sub

    <Fact>
    Public Sub ChangeLog_OpensLineSevenOfAutoVerUpInf()
        Dim f As RCForm = TestUtil.MainForm()
        Dim shipped As String = f.appPath
        f.appPath = Path.Combine(Path.GetTempPath(), "ifcmaker_help")
        Directory.CreateDirectory(f.appPath)
        Try
            ' Only line 7 names something that opens; a blank line gives the program's error message.
            File.WriteAllLines(Path.Combine(f.appPath, "AutoVerUp.inf"), {"", "", "", "", "", "", Path.Combine(TestUtil.Bin, "AutoVerUp.exe"), ""})
            Assert.Equal("", TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "HpChangeLogMenuItem_Click", f, EventArgs.Empty)))
            File.WriteAllLines(Path.Combine(f.appPath, "AutoVerUp.inf"), {"", "", "", "", "", "", "", ""})
            Assert.Contains("OK", TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "HpChangeLogMenuItem_Click", f, EventArgs.Empty)))
        Finally
            ' appPath is restored because the default main form is shared by all tests.
            f.appPath = shipped
        End Try
    End Sub
End Class
