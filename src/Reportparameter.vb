'A parameter line of an SQL file: #Parametername;Parameterbezeichnung;Parametertype;ParameterDefault
'(a Table's default holds its choices split by ';'). A line with fewer fields throws (fields(3) is out of range).
Public Class Reportparameter
    Public Parametername As String
    Public Parameterbezeichnung As String
    Public Parametertype As String
    Public ParameterDefault As String

    Public Sub New(line As String)
        Dim fields() As String = line.Substring(1).Split(";".ToCharArray, 4)
        Parametername = fields(0)
        Parameterbezeichnung = fields(1)
        Parametertype = fields(2)
        ParameterDefault = fields(3)
    End Sub
End Class
