Option Strict Off
Option Explicit On

Imports vb = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmAbout
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 and ToolTip2 are separate ToolTip components. A control shows hover text only from
	''' the component its tip was assigned to, so moving a tip means moving it to the right one.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents ToolTip2 As System.Windows.Forms.ToolTip
	Public WithEvents LabelArray1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents ButtonArray1 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents FileListBoxArray1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBoxArray
	Public WithEvents GroupBoxArray1 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents LabelArray2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Private WithEvents _SSTab1_Support As System.Windows.Forms.TabPage
	Public WithEvents Panel1 As System.Windows.Forms.Panel
	Public WithEvents cmdEmailClip As System.Windows.Forms.Button
	Public WithEvents cmdGoToForum As System.Windows.Forms.Button
	Public WithEvents cmdGoToSupportPage As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Private WithEvents _SSTab1_Overview As System.Windows.Forms.TabPage
	Public WithEvents Panel2 As System.Windows.Forms.Panel
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents cmdGoToSupportTab As System.Windows.Forms.Button
	Public WithEvents cmdGoToOperationsPdf As System.Windows.Forms.Button
	Private WithEvents _SSTab1_Billing As System.Windows.Forms.TabPage
	Public WithEvents Panel3 As System.Windows.Forms.Panel
	Public WithEvents Label5 As System.Windows.Forms.Label
	Private WithEvents _SSTab_Procedure As System.Windows.Forms.TabPage
	Public WithEvents Panel4 As System.Windows.Forms.Panel
	Public WithEvents Label6 As System.Windows.Forms.Label
	''' <summary>
	''' The two overview navigation buttons are Private and are exposed as a group through the
	''' public cmdOverViewNext list.
	''' </summary>
	Private WithEvents _cmdOverViewNext_0 As System.Windows.Forms.Button
	Private WithEvents _cmdOverViewNext_1 As System.Windows.Forms.Button
	Public WithEvents labThisWorkStationsIPNo As System.Windows.Forms.Label
	Public WithEvents lblThisWorkStationsIPNo As System.Windows.Forms.Label
	Public WithEvents lblThisWorkStationsIPNoPrev As System.Windows.Forms.Label
	Private WithEvents _cmdOK_1 As System.Windows.Forms.Button
	Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
	Public WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _cmdOK_2 As System.Windows.Forms.Button
	Private WithEvents _cmdOK_3 As System.Windows.Forms.Button
	Private WithEvents _cmdOK_4 As System.Windows.Forms.Button

	''' <summary>
	''' This is an instance field, so it starts False for every new frmAbout and does not carry over
	''' between openings of the window.
	''' </summary>
	Private iniRead As Boolean
	''' <summary>
	''' These lists are only declared here and start as Nothing. Anything that walks them before
	''' they are filled will throw a NullReferenceException.
	''' </summary>
	Public cmdOverViewNext As List(Of Button)
	Public cmdOK As List(Of Button)

	''' <summary>
	''' These constants pick a page of SSTab1 by position. They hold only while the pages stay in
	''' this order in TabPages; Billing and Procedure have no constant.
	''' </summary>
	Public Const TabsGeneralEn As Short = 0
	Public Const TabsFilesEn As Short = 1
	Public Const TabsSupportEn As Short = 2
	Public Const TabsOverViewEn As Short = 3

	''' <summary>
	''' At class level Dim means Private. The field starts at 0, which equals TabsGeneralEn, so
	''' until it is set, the starting page index points at the General tab.
	''' </summary>
	Dim StartTabPageNo As Integer

	''' <summary>
	''' The A aliases pass strings as ANSI. Handles are typed as 32-bit Integer, so these signatures
	''' match the API only in a 32-bit process.
	''' </summary>
	Private Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
	''' <summary>
	''' lpData is passed ByVal As String, so the caller must hand in a string already padded to
	''' lpcbData characters. On return lpcbData counts the bytes written, including the trailing
	''' null for REG_SZ. For a value of "ABC" it comes back as 4, so the text ends at the first
	''' null.
	''' </summary>
	Private Declare Function RegQueryValueEx Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
	''' <summary>
	''' Every handle that RegOpenKeyEx returns with ERROR_SUCCESS needs a matching RegCloseKey, or
	''' the key handle stays open for the life of the process.
	''' </summary>
	Private Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer

	''' <summary>
	''' KEY_QUERYValue (&amp;H1) is the only right needed to read a value. KEY_ALL_ACCESS is
	''' READ_CONTROL ORed with the six key rights: &amp;H20000 + (1+2+4+8+&amp;H10+&amp;H20 =
	''' &amp;H3F) gives &amp;H2003F. It is typed Double, so passing it as samDesired relies on the
	''' implicit conversion that Option Strict Off allows.
	''' </summary>
	Private Const READ_CONTROL As Integer = &H20000
	Private Const KEY_QUERYValue As Short = &H1S
	Private Const KEY_SETValue As Short = &H2S
	Private Const KEY_CREATE_SUB_KEY As Short = &H4S
	Private Const KEY_ENUMERATE_SUB_KEYS As Short = &H8S
	Private Const KEY_NOTIFY As Short = &H10S
	Private Const KEY_CREATE_LINK As Short = &H20S
	Private Const KEY_ALL_ACCESS As Double = &H2003F

	''' <summary>
	''' The hex literal has its high bit set, so as an Integer it holds -2147483646. That is the
	''' same 32-bit pattern the API expects for this predefined root key.
	''' </summary>
	Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002

	''' <summary>
	''' The registry functions return 0 on success and a Win32 error code otherwise, so results are
	''' compared to this value rather than tested as True or False.
	''' </summary>
	Private Const ERROR_SUCCESS As Short = 0

	''' <summary>
	''' lpType comes back as one of these values. REG_SZ means lpData holds null-terminated text,
	''' and REG_DWORD means it holds a 4-byte number.
	''' </summary>
	Private Const REG_SZ As Short = 1
	Private Const REG_DWORD As Short = 4

	''' <summary>
	''' These subkey paths name no hive, so they are opened under a root handle such as
	''' HKEY_LOCAL_MACHINE. Each key is paired with the value name that follows it.
	''' </summary>
	Private Const gREGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
	Private Const gREGVALSYSINFOLOC As String = "MSINFO"
	Private Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
	Private Const gREGVALSYSINFO As String = "PATH"

End Class
