Imports MeterBillingMgr

''' <summary>ReadIni: the form's [section] (and lines outside any section) set its controls by Tag, "kw(n)" the n-th of a control array.</summary>
Public Class IniTests
    Implements IDisposable
    Private ReadOnly mKeep As IDisposable

    Public Sub New()
        TestEnv.Ready()
        mKeep = TestEnv.Keep()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mKeep.Dispose()
    End Sub

    <Fact>
    Public Sub ReadIni_SectionsCommentsAndControlArrays()
        ' The main window's control slot, as its Load makes it (unless the job tests already did).
        If FormsAR Is Nothing Then ReDim CtlCollectionAR(40) : ReDim FormsAR(40) : ReDim FormsNdxAR(40)
        If Not FormsAR.Any(Function(f) f IsNot Nothing AndAlso f.Name = FormMain.Name) Then CreateCtlCollection(FormMain, -3, "")
        INIFFn = Path.Combine(TestEnv.WF, "IniTests.ini")
        File.WriteAllLines(INIFFn, {iniVerCon & "1.0", "txtSewerItemKeyWord=Global", "[frmMain]", "# txtSewerItemKeyWord=Comment",
                                    "txtSewerItemKeyWord=Sewage", "txtErrPCB4Warning(0)=5", "[]", "[frmOther]", "txtSewerItemKeyWord=Other", "[]"})
        FormMain.txtSewerItemKeyWord.Text = "" : FormMain.txtErrPCB4Warning(0).Text = ""
        ReadIni(FormMain, False, False, Nothing, True, -32, -32, "")
        Assert.Equal("Sewage", FormMain.txtSewerItemKeyWord.Text)
        Assert.Equal("5", FormMain.txtErrPCB4Warning(0).Text)
    End Sub
End Class
