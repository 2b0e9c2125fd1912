Imports System.Reflection
Imports MeterBillingMgr

''' <summary>
''' Gives the tests the program's start-up state once: a working folder under the temp folder (as start.sh
''' points the Windows folders into one) and CommonHousekeeper's tables and paths. Also reaches the modules'
''' private routines and fields that the program calls from inside those modules.
''' </summary>
Friend Module TestEnv
    Private mReady As Boolean
    Friend WF As String

    Friend Sub Ready()
        If mReady Then Return
        WF = Path.Combine(Path.GetTempPath(), "MeterBillingMgr.Tests." & Process.GetCurrentProcess().Id)
        If Directory.Exists(WF) Then Directory.Delete(WF, True) ' a fresh machine: no trial file or company from an earlier run
        Directory.CreateDirectory(WF & "/Public/Documents/LorveTor/MeterBillingMgr")
        For Each v In {"Public", "ALLUSERSPROFILE", "ProgramData"}
            Environment.SetEnvironmentVariable(v, WF & "/Public")
        Next
        Environment.SetEnvironmentVariable("ProgramFiles", WF & "/Program Files")
        Environment.SetEnvironmentVariable("APPDATA", WF & "/AppData")
        Environment.SetEnvironmentVariable("LOCALAPPDATA", WF & "/AppData")
        Environment.SetEnvironmentVariable("USERPROFILE", WF)
        ' What Main sets before the housekeeping.
        CommonM.FormatAmt = "0.00" : CommonM.FormatPrice = "0.00###" : CommonM.FormatQty = "0.#####" : CommonM.FormatDate = "MM/dd/yyyy"
        ReDim CommonM.TheCountsAR(29)
        ReDim CurrReadingStrByCustNdxAR(10) : ReDim CurrReadingOrigStrByCustNdxAR(10) : ReDim CurrReadingDblByCustNdxAR(10)
        ReDim PrevReadingStrAR(10) : ReDim PrevReadingWithDateStrAR(10) : ReDim CurrReadingWithDateStrByCustNdxAR(10)
        ReDim PrevReadingDblAR(10) : ReDim CurrReadingDateStrByCustNdxAR(10) : ReDim PrevReadingOrigStrAR(10)
        IniFN = "MeterBillingMgr.ini"
        CommonM.CommonHousekeeper("")
        CommonM.INIFFn = ProdPath & IniFN
        CommonM.OpenErrLog("OUTPUT", True, True, "")
        ' The control lists frmMain's Load builds (PopulateListOFs); its settings and slots are left to Load.
        lblMsgCurr = FormMain.lblMsg
        ExcelStuffM.DoColNames()
        GetType(frmMain).GetMethod("PopulateListOFs", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FormMain, Nothing)
        mReady = True
    End Sub

    Private Function ModuleType(pModule As String) As Type
        Return GetType(CommonM).Assembly.GetType("MeterBillingMgr." & pModule, True)
    End Function

    ''' <summary>Calls a private module routine; ByRef arguments come back in pArgs.</summary>
    Friend Function CallPrivate(pModule As String, pName As String, ParamArray pArgs() As Object) As Object
        Return ModuleType(pModule).GetMethod(pName, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, pArgs)
    End Function

    ''' <summary>Runs pAction answering every message box with pButton ("Yes", "No", "OK" ...); returns the boxes' titles.</summary>
    Friend Function Answering(pButton As String, pAction As Action) As List(Of String)
        Dim titles As New List(Of String)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                                    If Not f.GetType().Name.Contains("MessageBox") Then Continue For
                                    titles.Add(f.Text)
                                    Dim btns = f.Controls.OfType(Of System.Windows.Forms.Button)().ToList()
                                    Dim b = If(btns.FirstOrDefault(Function(x) x.Text.Replace("&", "") = pButton), btns.FirstOrDefault(Function(x) x.Text.Replace("&", "") = "OK"))
                                    If b IsNot Nothing Then b.PerformClick()
                                Next
                            End Sub
        tm.Start()
        Try
            pAction()
        Finally
            tm.Stop()
            tm.Dispose()
        End Try
        Return titles
    End Function

    ''' <summary>
    ''' Takes the program's module state (fields of its modules, arrays copied) and the values of the main and settings
    ''' windows' controls; Dispose puts them back, so a test here leaves the state as it found it for the job tests.
    ''' </summary>
    Friend Function Keep() As IDisposable
        Return New Kept()
    End Function

    Private Class Kept
        Implements IDisposable
        Private ReadOnly mFields As New List(Of Tuple(Of FieldInfo, Object))
        Private ReadOnly mCtls As New List(Of Tuple(Of System.Windows.Forms.Control, String, Boolean, Object))

        Public Sub New()
            For Each typ As Type In GetType(CommonM).Assembly.GetTypes()
                If Not typ.IsDefined(GetType(CompilerServices.StandardModuleAttribute), False) Then Continue For
                For Each fld As FieldInfo In typ.GetFields(BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
                    If fld.IsLiteral OrElse fld.IsInitOnly OrElse fld.Name.Contains("$STATIC$") Then Continue For
                    Dim v As Object = fld.GetValue(Nothing)
                    If TypeOf v Is Array Then v = DirectCast(v, Array).Clone()
                    mFields.Add(Tuple.Create(fld, v))
                Next
            Next
            For Each frm As System.Windows.Forms.Control In {FormMain, FormSettings}
                Walk(frm)
            Next
        End Sub

        Private Sub Walk(pCtl As System.Windows.Forms.Control)
            Dim v As Object = Nothing
            If TypeOf pCtl Is System.Windows.Forms.CheckBox Then v = DirectCast(pCtl, System.Windows.Forms.CheckBox).Checked
            If TypeOf pCtl Is System.Windows.Forms.RadioButton Then v = DirectCast(pCtl, System.Windows.Forms.RadioButton).Checked
            If TypeOf pCtl Is System.Windows.Forms.NumericUpDown Then v = DirectCast(pCtl, System.Windows.Forms.NumericUpDown).Value
            mCtls.Add(Tuple.Create(pCtl, pCtl.Text, pCtl.Enabled, v))
            For Each c As System.Windows.Forms.Control In pCtl.Controls
                Walk(c)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Checked radio buttons last, so that restoring one does not uncheck another.
            For Each k In mCtls.OrderBy(Function(x) TypeOf x.Item4 Is Boolean AndAlso CBool(x.Item4))
                If k.Item1.Text <> k.Item2 Then k.Item1.Text = k.Item2
                k.Item1.Enabled = k.Item3
                If TypeOf k.Item1 Is System.Windows.Forms.CheckBox Then DirectCast(k.Item1, System.Windows.Forms.CheckBox).Checked = k.Item4
                If TypeOf k.Item1 Is System.Windows.Forms.RadioButton Then DirectCast(k.Item1, System.Windows.Forms.RadioButton).Checked = k.Item4
                If TypeOf k.Item1 Is System.Windows.Forms.NumericUpDown Then DirectCast(k.Item1, System.Windows.Forms.NumericUpDown).Value = k.Item4
            Next
            For Each k In mFields
                k.Item1.SetValue(Nothing, k.Item2)
            Next
        End Sub
    End Class

    Friend Sub SetPrivate(pModule As String, pField As String, pValue As Object)
        ModuleType(pModule).GetField(pField, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, pValue)
    End Sub
End Module
