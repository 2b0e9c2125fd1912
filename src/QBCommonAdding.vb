Module QBCommonAdding
    ''' <summary>
    ''' Holds the accounting company picked on a form as shared module state. This module only
    ''' declares it, so it stays Nothing until some code assigns it.
    ''' </summary>
    Public QBCompanySelectedFromForm As String
    ''  https://developer.intuit.com/app/developer/qbdesktop/docs/get-started/get-started-with-the-quickbooks-desktop-sdk
    ''  https://developer.intuit.com/app/developer/qbdesktop/docs/develop/developer-toolkit/scope-tools-to-specific-api-calls
    ''  https://help.developer.intuit.com/s/question/0D50B00004IyBHbCAN/how-to-add-a-new-company-and-some-accounts-from-sdk-with-com-interface
    ''  http://marketplace.intuit.com/
End Module
