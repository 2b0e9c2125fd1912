' QBOAPIV3DT: the maker's library for the online edition, written from its callers.
Namespace QBOAPIV3DT

    ''' <summary>
    ''' The sign-in result for one company (realm): tokens, realm ID and expiry. Saved and read as XML
    ''' (XmlSerializer), so public fields and a parameterless constructor; strings start as "".
    ''' </summary>
    Public Class IppRealmOAuthProfile
        Public realmId As String = ""
        Public accessToken As String = ""
        Public accessSecret As String = ""
        Public expirationDateTime As Date
    End Class

End Namespace
