' Stand-in for Intuit.Ipp.Core, Intuit.Ipp.Core.Configuration, Intuit.Ipp.Security and
' Intuit.Ipp.Exception of the online accounting SDK, which can't be had here: the service context,
' its settings, the sign-in validator and the service's exception. Only the members the program's
' files and QBOAPIV3DT use.
Namespace Intuit.Ipp.Core
    Public Enum IntuitServicesType
        QBO
    End Enum
    ''' <summary>Which company (realm) is asked, with which sign-in, and the call settings.</summary>
    Public Class ServiceContext
        Public ReadOnly Property RealmId As String
        Public ReadOnly Property ServiceType As IntuitServicesType
        Public ReadOnly Property RequestValidator As Intuit.Ipp.Security.OAuth2RequestValidator
        Public Property IppConfiguration As New Configuration.IppConfiguration
        Public Sub New(pRealmId As String, pServiceType As IntuitServicesType, pValidator As Intuit.Ipp.Security.OAuth2RequestValidator, Optional pConfigReader As Object = Nothing)
            RealmId = pRealmId
            ServiceType = pServiceType
            RequestValidator = pValidator
        End Sub
    End Class
End Namespace

Namespace Intuit.Ipp.Core.Configuration
    Public Class IppConfiguration
        Public Property BaseUrl As New BaseUrl
        Public Property MinorVersion As New MinorVersion
    End Class
    Public Class BaseUrl
        Public Property Qbo As String = "https://quickbooks.api.intuit.com/"
    End Class
    Public Class MinorVersion
        Public Property Qbo As String = ""
    End Class
End Namespace

Namespace Intuit.Ipp.Security
    ''' <summary>Carries the access token that each request signs with.</summary>
    Public Class OAuth2RequestValidator
        Public ReadOnly Property AccessToken As String
        Public Sub New(pAccessToken As String)
            AccessToken = pAccessToken
        End Sub
    End Class
End Namespace

Namespace Intuit.Ipp.Exception
    ''' <summary>What the service throws. A validation failure comes as an IdsException whose
    ''' InnerException is an IdsException listing the errors in InnerExceptions.</summary>
    Public Class IdsException : Inherits System.Exception
        Public Property InnerExceptions As New List(Of IdsError)
        Public Sub New()
        End Sub
        Public Sub New(pMessage As String, Optional pInner As System.Exception = Nothing)
            MyBase.New(pMessage, pInner)
        End Sub
    End Class
    Public Class IdsError
        Public Property Message As String
        Public Property Detail As String
    End Class
End Namespace
