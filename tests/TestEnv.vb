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
        Directory.CreateDirectory(WF & "/Public/Documents/LorveTor/MeterBillingMgr")
        For Each v In {"Public", "ALLUSERSPROFILE", "ProgramData"}
            Environment.SetEnvironmentVariable(v, WF & "/Public")
        Next
        Environment.SetEnvironmentVariable("ProgramFiles", WF & "/Program Files")
        Environment.SetEnvironmentVariable("APPDATA", WF & "/AppData")
        Environment.SetEnvironmentVariable("LOCALAPPDATA", WF & "/AppData")
        Environment.SetEnvironmentVariable("USERPROFILE", WF)
        CommonM.CommonHousekeeper("")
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

    Friend Sub SetPrivate(pModule As String, pField As String, pValue As Object)
        ModuleType(pModule).GetField(pField, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, pValue)
    End Sub
End Module
