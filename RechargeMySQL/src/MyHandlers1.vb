' Answers every HTTP request with a fixed message. Process ignores the request, sets that text as
' the response content and returns True.
Imports MySql.Data.MySqlClient
Imports RedCorona.Net

Public Class MyHandlers1
    Inherits SubstitutingFileReader

    Public Overrides Function Process(ByVal server As HttpServer, ByVal request As HttpRequest, ByVal response As HttpResponse) As Boolean

        response.Content = "your ip is unauthenticated"

        Return True
    End Function
End Class
