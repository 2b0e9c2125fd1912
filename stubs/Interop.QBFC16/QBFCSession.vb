' Stand-in for the QBFC16 COM SDK of the desktop accounting program (namespace Interop.QBFC16): the
' session, the message sets and the responses. The requests are answered by QBCompany (QBFCCompany.vb)
' from the company file the session was begun on.
Imports System.Xml.Linq

Namespace Interop.QBFC16

    Public Class IAttributes
        Public Property OnError As ENRqOnError = ENRqOnError.roeStop
    End Class

    Public Class IMsgSetRequest
        Friend Requests As New List(Of QBObj)
        Friend Country As String, Major As String, Minor As String
        Public ReadOnly Property Attributes As New IAttributes

        Private Function Append(Of T As QBObj)() As T
            Dim r As T = CType(QBX.Make(GetType(T)), T)
            Requests.Add(r)
            Return r
        End Function
        Public Sub ClearRequests()
            Requests.Clear()
        End Sub
        ''' <summary>The set as qbXML-like text: every appended request with the fields set in it.</summary>
        Public Function ToXMLString() As String
            Dim rq As New XElement("QBXMLMsgsRq")
            If Requests.Count > 0 Then rq.SetAttributeValue("onError", If(Attributes.OnError = ENRqOnError.roeStop, "stopOnError", "continueOnError"))
            For Each r As QBObj In Requests
                rq.Add(If(QBX.ToX(r, r.XName & "Rq"), New XElement(r.XName & "Rq")))
            Next
            Return "<?xml version=""1.0"" ?>" & vbCrLf & "<?qbxml version=""" & Major & "." & Minor & """?>" & vbCrLf & New XElement("QBXML", rq).ToString()
        End Function

        Public Function AppendHostQueryRq() As IHostQuery
            Return Append(Of IHostQuery)()
        End Function
        Public Function AppendCompanyQueryRq() As ICompanyQuery
            Return Append(Of ICompanyQuery)()
        End Function
        Public Function AppendPreferencesQueryRq() As IPreferencesQuery
            Return Append(Of IPreferencesQuery)()
        End Function
        Public Function AppendCustomerQueryRq() As ICustomerQuery
            Return Append(Of ICustomerQuery)()
        End Function
        Public Function AppendCustomerAddRq() As ICustomerAdd
            Return Append(Of ICustomerAdd)()
        End Function
        Public Function AppendCustomerModRq() As ICustomerMod
            Return Append(Of ICustomerMod)()
        End Function
        Public Function AppendCustomerTypeQueryRq() As ICustomerTypeQuery
            Return Append(Of ICustomerTypeQuery)()
        End Function
        Public Function AppendCustomerMsgQueryRq() As ICustomerMsgQuery
            Return Append(Of ICustomerMsgQuery)()
        End Function
        Public Function AppendTemplateQueryRq() As ITemplateQuery
            Return Append(Of ITemplateQuery)()
        End Function
        Public Function AppendClassQueryRq() As IClassQuery
            Return Append(Of IClassQuery)()
        End Function
        Public Function AppendAccountQueryRq() As IAccountQuery
            Return Append(Of IAccountQuery)()
        End Function
        Public Function AppendItemQueryRq() As IItemQuery
            Return Append(Of IItemQuery)()
        End Function
        Public Function AppendItemSalesTaxQueryRq() As IItemSalesTaxQuery
            Return Append(Of IItemSalesTaxQuery)()
        End Function
        Public Function AppendInvoiceAddRq() As IInvoiceAdd
            Return Append(Of IInvoiceAdd)()
        End Function
        Public Function AppendInvoiceQueryRq() As IInvoiceQuery
            Return Append(Of IInvoiceQuery)()
        End Function
        Public Function AppendReceivePaymentQueryRq() As IReceivePaymentQuery
            Return Append(Of IReceivePaymentQuery)()
        End Function
        Public Function AppendDataExtDefQueryRq() As IDataExtDefQuery
            Return Append(Of IDataExtDefQuery)()
        End Function
        Public Function AppendDataExtDefAddRq() As IDataExtDefAdd
            Return Append(Of IDataExtDefAdd)()
        End Function
        Public Function AppendDataExtAddRq() As IDataExtAdd
            Return Append(Of IDataExtAdd)()
        End Function
        Public Function AppendDataExtModRq() As IDataExtMod
            Return Append(Of IDataExtMod)()
        End Function
        Public Function AppendDataExtDelRq() As IDataExtDel
            Return Append(Of IDataExtDel)()
        End Function
        Public Function AppendTxnDelRq() As ITxnDel
            Return Append(Of ITxnDel)()
        End Function
        Public Function AppendListDelRq() As IListDel
            Return Append(Of IListDel)()
        End Function
        Public Function AppendListDisplayAddRq() As IListDisplayAdd
            Return Append(Of IListDisplayAdd)()
        End Function
        Public Function AppendListDisplayModRq() As IListDisplayMod
            Return Append(Of IListDisplayMod)()
        End Function
        Public Function AppendTxnDisplayModRq() As ITxnDisplayMod
            Return Append(Of ITxnDisplayMod)()
        End Function
        Public Function AppendCustomDetailReportQueryRq() As ICustomDetailReportQuery
            Return Append(Of ICustomDetailReportQuery)()
        End Function
    End Class

    Public Class IResponse
        Public Property StatusCode As Integer
        Public Property StatusSeverity As String = "Info"
        Public Property StatusMessage As String = "Status OK"
        Public Property Type As New QBVal(Of ENResponseType)
        ''' <summary>The Ret object of an add or mod, the Ret list of a query; Nothing when there is none.</summary>
        Public Property Detail As Object
        Public Property iteratorID As String = ""
        Public Property iteratorRemainingCount As Integer
    End Class

    Public Class IResponseList
        Friend Items As New List(Of IResponse)
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Function GetAt(pIndex As Integer) As IResponse
            Return Items(pIndex)
        End Function
    End Class

    Public Class IMsgSetResponse
        Public ReadOnly Property ResponseList As New IResponseList
        ''' <summary>The answers as qbXML-like text.</summary>
        Public Function ToXMLString() As String
            Dim rs As New XElement("QBXMLMsgsRs")
            For Each r As IResponse In ResponseList.Items
                Dim e As New XElement(If(r.Type.IsSet(), r.Type.GetAsString(), "UnknownRs"), New XAttribute("statusCode", r.StatusCode),
                                      New XAttribute("statusSeverity", r.StatusSeverity), New XAttribute("statusMessage", r.StatusMessage))
                If TypeOf r.Detail Is QBObj Then
                    Dim d As XElement = QBX.ToX(r.Detail, DirectCast(r.Detail, QBObj).XName)
                    If TypeOf r.Detail Is QBListBase AndAlso d IsNot Nothing Then e.Add(d.Elements()) Else e.Add(d)
                End If
                rs.Add(e)
            Next
            Return "<?xml version=""1.0"" ?>" & vbCrLf & New XElement("QBXML", rs).ToString()
        End Function
    End Class

    ''' <summary>
    ''' The connection to the host. BeginSession names the company file (the .qbw path the user chose);
    ''' the company is kept in that path + ".xml", a plain XML file, so a real .qbw is never written into.
    ''' With an empty name the company open now is QBFC16Company.qbw.xml in the current directory.
    ''' A file that does not exist starts a new, empty company.
    ''' </summary>
    Public Class QBSessionManager
        Private mConnected As Boolean
        Private mCompany As QBCompany

        ''' <summary>
        ''' Unlike the real QBFC16 library, which opens a connection to the running desktop
        ''' accounting program here, this stub only sets a flag, and the application ID and name are
        ''' ignored.
        ''' </summary>
        Public Sub OpenConnection(pAppID As String, pAppName As String)
            mConnected = True
        End Sub
        ''' <summary>
        ''' As with OpenConnection, only the flag is set; the connection type the real library takes
        ''' here is ignored.
        ''' </summary>
        Public Sub OpenConnection2(pAppID As String, pAppName As String, Optional pConnType As Object = Nothing)
            mConnected = True
        End Sub
        ''' <summary>
        ''' The open mode is ignored in this stub, whereas the real library uses it to choose
        ''' single-user, multi-user or either access to the company file.
        ''' </summary>
        Public Sub BeginSession(pQBFile As String, pOpenMode As ENOpenMode)
            If Not mConnected Then Throw New InvalidOperationException("BeginSession called before OpenConnection")
            If mCompany IsNot Nothing Then Throw New InvalidOperationException("A session is already open")
            If String.IsNullOrEmpty(pQBFile) Then pQBFile = IO.Path.Combine(IO.Directory.GetCurrentDirectory(), "QBFC16Company.qbw")
            mCompany = New QBCompany(pQBFile)
        End Sub
        Public Sub EndSession()
            mCompany = Nothing
        End Sub
        Public Sub CloseConnection()
            mCompany = Nothing
            mConnected = False
        End Sub
        Public Function GetCurrentCompanyFileName() As String
            Return Session.QBWFile
        End Function
        Public ReadOnly Property QBXMLVersionsForSession As Array
            Get
                Return Session.Versions()
            End Get
        End Property
        Public Function CreateMsgSetRequest(pCountry As String, pMajor As Short, pMinor As Short) As IMsgSetRequest
            Return New IMsgSetRequest With {.Country = pCountry, .Major = CStr(pMajor), .Minor = CStr(pMinor)}
        End Function
        Public Function DoRequests(pRequest As IMsgSetRequest) As IMsgSetResponse
            Return Session.DoRequests(pRequest)
        End Function
        Public Function DoRequestsFromXMLString(pXML As String) As IMsgSetResponse
            Return Session.DoXML(pXML)
        End Function
        Private Function Session() As QBCompany
            If mCompany Is Nothing Then Throw New InvalidOperationException("No session has been begun")
            Return mCompany
        End Function
    End Class

End Namespace
