Module QBDQBOCommon
    Public CustMultipier As String
    ''' <summary>
    ''' Declared as Int16, so assigning a value above 32767 overflows.
    ''' </summary>
    Public CustIdNdx As Int16
    Public CustType As String
End Module
