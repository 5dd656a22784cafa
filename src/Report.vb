'One entry of the report list: Reportname;sqlfile;reportfile
Public Class Report
    Public Reportname As String
    Public sqlfile As String
    Public reportfile As String

    Public Sub New(line As String)
        Dim fields() As String = line.Split(";")
        Reportname = fields(0)
        sqlfile = fields(1)
        reportfile = fields(2)
    End Sub
End Class
