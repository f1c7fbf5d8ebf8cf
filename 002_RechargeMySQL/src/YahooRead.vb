''' <summary>The reader of the Yahoo In account.</summary>
Public Class YahooRead
End Class
