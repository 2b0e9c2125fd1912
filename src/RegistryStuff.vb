Option Strict Off
Option Explicit On
Imports Microsoft.Win32

''' <summary>
''' Registry reads and writes over Microsoft.Win32.Registry. Roots are passed as the 32-bit
''' handle values (HKEY_* below, or a RegistryHive value). A missing key or value reads as "";
''' nothing here throws or shows a dialog: failures return a code or False.
''' </summary>
Module RegistryStuff
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public Const HKEY_USERS As Integer = &H80000003
    Public Const HKEY_CURRENT_CONFIG As Integer = &H80000005

    Public Const REG_SZ As Integer = 1
    Public Const REG_EXPAND_SZ As Integer = 2
    Public Const REG_BINARY As Integer = 3
    Public Const REG_DWORD As Integer = 4
    Public Const REG_MULTI_SZ As Integer = 7

    Private Const ErrNotFound As Integer = 2
    Private Const ErrAccessDenied As Integer = 5
    Private Const ErrInvalidHandle As Integer = 6

    ''' <summary>
    ''' Maps a root handle value to its RegistryKey; Nothing for an unknown handle.
    ''' </summary>
    Private Function RootKey(ByVal lngRootKey As Integer) As RegistryKey
        Select Case lngRootKey
            Case HKEY_CLASSES_ROOT : Return Registry.ClassesRoot
            Case HKEY_CURRENT_USER : Return Registry.CurrentUser
            Case HKEY_LOCAL_MACHINE : Return Registry.LocalMachine
            Case HKEY_USERS : Return Registry.Users
            Case HKEY_CURRENT_CONFIG : Return Registry.CurrentConfig
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Drops a trailing "\" and collapses "\\" so that every spelling of a path names one key.
    ''' </summary>
    Private Function CleanPath(ByVal pPath As String) As String
        Dim S As String = If(pPath, "")
        Do While InStr(S, "\\") > 0
            S = Replace(S, "\\", "\")
        Loop
        Do While S.EndsWith("\")
            S = Left(S, Len(S) - 1)
        Loop
        If S.StartsWith("\") Then S = Mid(S, 2)
        Return S
    End Function

    ''' <summary>
    ''' Turns raw registry data into the string callers hold: text as is, binary one char per
    ''' byte (so it can be written back unchanged), DWORD as its number, MULTI_SZ joined by NUL.
    ''' </summary>
    Private Function DataToString(ByVal pData As Object) As String
        If pData Is Nothing Then Return ""
        If TypeOf pData Is Byte() Then
            Dim B() As Byte = DirectCast(pData, Byte())
            Dim sb As New System.Text.StringBuilder(B.Length)
            For Each bt As Byte In B
                sb.Append(ChrW(bt))
            Next
            Return sb.ToString
        End If
        If TypeOf pData Is String() Then Return Join(DirectCast(pData, String()), vbNullChar)
        Return CStr(pData)
    End Function

    ''' <summary>
    ''' Returns the data of value strValueName under root\strRegKeyPath, or "" when the key or
    ''' value is missing. pAsText True cuts the text at the first NUL; False returns the data
    ''' unchanged. pOutValueType receives the registry type code (1 text, 3 binary, 4 DWORD ...)
    ''' when the value exists.
    ''' </summary>
    Public Function regQuery_A_Key(ByVal lngRootKey As Integer, ByVal strRegKeyPath As String,
                                   ByVal strValueName As String,
                                   Optional ByVal pAsText As Boolean = True,
                                   Optional ByRef pOutValueType As Integer = 0) As String
        Dim S As String = ""
        Try
            Dim root As RegistryKey = RootKey(lngRootKey)
            If root Is Nothing Then Return ""
            Using key As RegistryKey = root.OpenSubKey(CleanPath(strRegKeyPath))
                If key Is Nothing Then Return ""
                Dim V As Object = key.GetValue(strValueName, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
                If V Is Nothing Then Return ""
                pOutValueType = CInt(key.GetValueKind(strValueName))
                S = DataToString(V)
            End Using
            If pAsText AndAlso InStr(S, vbNullChar) > 0 Then S = Left(S, InStr(S, vbNullChar) - 1)
        Catch ex As Exception
            fnDebug("regQuery_A_Key " & strRegKeyPath & "\" & strValueName & " " & ex.Message, 6)
            S = ""
        End Try
        Return S
    End Function

    ''' <summary>
    ''' Creates root\strRegKeyPath if needed and sets value strValueName to pData with the given
    ''' type code (1 text, 2 expandable text, 3 binary, 4 DWORD, 7 multi-text). Binary data given
    ''' as a String is taken one byte per char. Returns 0 on success, else a Win32-style code.
    ''' </summary>
    Public Function regCreate_Key_Value(ByVal lngRootKey As Integer, ByVal strRegKeyPath As String,
                                        ByVal strValueName As String, ByVal pData As Object,
                                        Optional ByVal pValueType As Integer = 1) As Integer
        Try
            Dim root As RegistryKey = RootKey(lngRootKey)
            If root Is Nothing Then Return ErrInvalidHandle
            Using key As RegistryKey = root.CreateSubKey(CleanPath(strRegKeyPath))
                If key Is Nothing Then Return ErrAccessDenied
                Select Case pValueType
                    Case REG_BINARY
                        Dim B() As Byte
                        If TypeOf pData Is Byte() Then
                            B = DirectCast(pData, Byte())
                        Else
                            Dim S As String = DataToString(pData)
                            ReDim B(Len(S) - 1)
                            For i As Integer = 0 To Len(S) - 1
                                B(i) = CByte(AscW(S.Chars(i)) And &HFF)
                            Next
                        End If
                        key.SetValue(strValueName, B, RegistryValueKind.Binary)
                    Case REG_DWORD
                        key.SetValue(strValueName, CInt(Val(DataToString(pData))), RegistryValueKind.DWord)
                    Case REG_EXPAND_SZ
                        key.SetValue(strValueName, DataToString(pData), RegistryValueKind.ExpandString)
                    Case REG_MULTI_SZ
                        key.SetValue(strValueName, Split(DataToString(pData), vbNullChar), RegistryValueKind.MultiString)
                    Case Else
                        key.SetValue(strValueName, DataToString(pData), RegistryValueKind.String)
                End Select
            End Using
            Return 0
        Catch ex As Exception
            fnDebug("regCreate_Key_Value " & strRegKeyPath & "\" & strValueName & " " & ex.Message, 6)
            If TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is System.Security.SecurityException Then Return ErrAccessDenied
            Return ErrNotFound
        End Try
    End Function

    ''' <summary>
    ''' Deletes the key strParentPath\strKeyName with all below it. True when the key is gone
    ''' afterwards (also when it never existed), False on an error such as access denied.
    ''' </summary>
    Public Function regDelete_A_Key(ByVal lngRootKey As Integer, ByVal strParentPath As String,
                                    ByVal strKeyName As String) As Boolean
        Dim KeyPath As String = CleanPath(strParentPath) & "\" & CleanPath(strKeyName)
        Dim Ret As Integer = RegDeleteKey(lngRootKey, KeyPath)
        Return Ret = 0 OrElse Ret = ErrNotFound
    End Function

    ''' <summary>
    ''' Deletes the value strValueName under root\strKeyPath. True when the value is gone
    ''' afterwards (also when key or value never existed), False on an error.
    ''' </summary>
    Public Function regDelete_Sub_Key(ByVal lngRootKey As Integer, ByVal strKeyPath As String,
                                      ByVal strValueName As String) As Boolean
        Try
            Dim root As RegistryKey = RootKey(lngRootKey)
            If root Is Nothing Then Return False
            Using key As RegistryKey = root.OpenSubKey(CleanPath(strKeyPath), True)
                If key Is Nothing Then Return True
                key.DeleteValue(strValueName, False)
            End Using
            Return True
        Catch ex As Exception
            fnDebug("regDelete_Sub_Key " & strKeyPath & "\" & strValueName & " " & ex.Message, 6)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the key root\strKeyPath exists.
    ''' </summary>
    Public Function regDoes_Key_Exist(ByVal lngRootKey As Integer, ByVal strKeyPath As String) As Boolean
        Try
            Dim root As RegistryKey = RootKey(lngRootKey)
            If root Is Nothing Then Return False
            Using key As RegistryKey = root.OpenSubKey(CleanPath(strKeyPath))
                Return key IsNot Nothing
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Win32-shaped open: 0 when the key exists (phkResult then holds the root handle as a
    ''' stand-in for an open handle), 2 when it does not, 6 for an unknown root handle.
    ''' </summary>
    Public Function RegOpenKey(ByVal hKey As Integer, ByVal lpSubKey As String, ByRef phkResult As Integer) As Integer
        If RootKey(hKey) Is Nothing Then Return ErrInvalidHandle
        If Not regDoes_Key_Exist(hKey, lpSubKey) Then Return ErrNotFound
        phkResult = hKey
        Return 0
    End Function

    ''' <summary>
    ''' Win32-shaped delete of the key root\lpSubKey with all below it: 0 done, 2 not found,
    ''' 5 access denied, 6 unknown root handle.
    ''' </summary>
    Public Function RegDeleteKey(ByVal hKey As Integer, ByVal lpSubKey As String) As Integer
        Try
            Dim root As RegistryKey = RootKey(hKey)
            If root Is Nothing Then Return ErrInvalidHandle
            If Not regDoes_Key_Exist(hKey, lpSubKey) Then Return ErrNotFound
            root.DeleteSubKeyTree(CleanPath(lpSubKey), False)
            Return 0
        Catch ex As Exception
            fnDebug("RegDeleteKey " & lpSubKey & " " & ex.Message, 6)
            Return ErrAccessDenied
        End Try
    End Function

    ''' <summary>
    ''' Lists the values under root\pSubKey whose names match pSearch ("P" = name starts with it,
    ''' else whole name; case ignored) into pOutEntriesAR as name, pDelim (default tab) and, with
    ''' pWithData, the data in regQuery_A_Key's raw form. Returns the match count N; the array is
    ''' sized 0 To N with the last slot empty. pOut2AR and pRecurse are not used.
    ''' </summary>
    Public Function RegistryScan(ByVal pSearch As String, ByRef pOutEntriesAR() As String,
          ByVal lngRootKey As Integer, ByVal pSubKey As String,
          Optional ByRef pOut2AR() As String = Nothing, Optional ByVal pRecurse As Boolean = False,
          Optional ByVal pMatchMode As String = "P", Optional ByVal pWithData As Boolean = True,
          Optional ByVal pDelim As String = "", Optional ByRef pOutReason As String = "") As Integer
        Dim Names As New List(Of String)
        Dim Srch As String = UCase(If(pSearch, ""))
        Try
            Dim root As RegistryKey = RootKey(lngRootKey)
            If root Is Nothing Then
                pOutReason = "Unknown registry root " & lngRootKey
            Else
                Using key As RegistryKey = root.OpenSubKey(CleanPath(pSubKey))
                    If key Is Nothing Then
                        pOutReason = "Key not found " & pSubKey
                    Else
                        For Each VName As String In key.GetValueNames
                            Dim Hit As Boolean
                            If UCase(pMatchMode) = "P" Then Hit = UCase(VName).StartsWith(Srch) Else Hit = (UCase(VName) = Srch)
                            If Hit Then
                                Dim S As String = VName & If(pDelim = "", vbTab, pDelim)
                                If pWithData Then S &= DataToString(key.GetValue(VName, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames))
                                Names.Add(S)
                            End If
                        Next
                    End If
                End Using
            End If
        Catch ex As Exception
            pOutReason = "RegistryScan " & pSubKey & " " & ex.Message
            fnDebug(pOutReason, 6)
        End Try
        Names.Add("")
        pOutEntriesAR = Names.ToArray
        Return Names.Count - 1
    End Function
End Module
