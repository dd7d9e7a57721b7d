' Stand-in for account-portal.example. Login is a subscription check that this stand-in always
' refuses: app_login answers -1 (bad login) whatever is sent.
Module Accounts

    Function Answer(ByVal fields As NameValueCollection) As Object
        If fields("action") = "app_login" Then Return "-1"
        Return Nothing
    End Function

End Module
