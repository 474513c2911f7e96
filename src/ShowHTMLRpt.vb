''' <summary>
''' The preview of an HTML report.
''' </summary>
Public Class ShowHTMLRpt
End Class
