''' <summary>
''' Entry points for custom-field changes driven from outside the program. Each body is empty, so
''' every call returns False, the Boolean default, and leaves all ByRef arguments as they were
''' passed.
''' </summary>
Module CFsExternalMod
    ' code to be inserted will be determined at aimportAlternatives time

    Public Function CFExternalModTxnSub(ByRef pField As String, ByRef pData As String,
                                        ByRef pTxnID As String, Optional ByRef pLineTxnID As String = "", Optional ByRef pTxnType As Object = Nothing,
                                Optional ByRef pOwner As String = "0", Optional ByRef pDoNow As Boolean = True,
                                Optional ByRef pClear As Boolean = True, Optional ByRef pDoAddIfFails As Boolean = False,
                                Optional ByRef pDoMsgSet As Boolean = False, Optional ByRef pDoingDueToErr As Boolean = False,
                                Optional ByRef pErrMsgSet As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean

    End Function

    ''' <summary>
    ''' List counterpart of the transaction hook. The target is named by pListID or pName together
    ''' with pListType instead of by a transaction ID. pDoMsgSet is typed Object here, although its
    ''' default is the Boolean False.
    ''' </summary>
    Public Function CFExternalModListSub(ByRef pField As String, ByRef pData As String,
                                         Optional ByRef pListID As String = "",
                                     Optional ByRef pName As String = "",
                                    Optional ByRef pListType As Object = Nothing,
                                    Optional ByRef pOwner As String = "0",
                                    Optional ByRef pDoAddIfFails As Boolean = False,
                                    Optional ByRef pOutErr As Object = Nothing,
                                    Optional ByRef pDoNow As Boolean = True,
                                    Optional ByRef pClear As Boolean = True,
                                    Optional ByRef pDoMsgSet As Object = False,
                                    Optional ByRef pTruncIsErr As Boolean = False,
                                    Optional ByRef pBlankOK As Boolean = False,
                                    Optional ByRef pOutReason As String = "") As Boolean

    End Function

    ''' <summary>
    ''' Removal hook. It takes no data value, only the field, the list ID typed as Object, the list
    ''' type and the owner.
    ''' </summary>
    Public Function CFExternalDelListSub(ByRef pField As String, ByRef pListID As Object,
                                     Optional ByRef pListType As Object = Nothing, Optional ByRef pOwner As String = "0",
                                     Optional ByRef pOutReason As String = "") As Boolean

    End Function

    ''' <summary>
    ''' Add counterpart of CFExternalModListSub: pDoModIfFails takes the place of pDoAddIfFails,
    ''' pOutErr is a String rather than an Object, and there is no pBlankOK. Like the other hooks,
    ''' it returns False without acting.
    ''' </summary>
    Public Function CFExternalAddListSub(ByRef pField As String, ByRef pData As String,
                                         Optional ByRef pListID As String = "",
                                     Optional ByRef pName As String = "",
                                    Optional ByRef pListType As Object = Nothing,
                                    Optional ByRef pOwner As String = "0",
                                    Optional ByRef pDoModIfFails As Boolean = False,
                                    Optional ByRef pOutErr As String = "",
                                    Optional ByRef pDoNow As Boolean = True,
                                    Optional ByRef pClear As Boolean = True,
                                    Optional ByRef pDoMsgSet As Boolean = False,
                                    Optional ByRef pTruncIsErr As Boolean = False,
                                    Optional ByRef pOutReason As String = "") As Boolean

    End Function


End Module
