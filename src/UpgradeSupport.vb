Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Module UpgradeSupport
	''' <summary>
	''' Shared Excel and Word global objects, created when the module is first used.
	''' </summary>
	Friend ExcelGlobal_definst As Excel.Global = New Excel.GlobalClass
	Friend WordGlobal_definst As Microsoft.Office.Interop.Word.Global = New Microsoft.Office.Interop.Word.GlobalClass
End Module
