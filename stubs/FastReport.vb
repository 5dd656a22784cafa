'Stand-in for the FastReport report engine, which no registry here serves. It is no report engine:
'Prepare lays a report out as plain text lines (its name, its parameters, the rows of its enabled
'data sources), the preview shows them, Design shows them in a modal window, and the PDF export
'writes them with PDFsharp.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace FastReport
    Public Class Report
        Private ReadOnly parameters As New List(Of String)
        Private ReadOnly dataSources As New List(Of DataSource)
        Private fileName As String
        Private name As String
        Private lines As New List(Of String)

        Public Property Preview As Preview.PreviewControl

        'A missing or broken report file throws, as the engine's loader does.
        Public Sub Load(fileName As String)
            Dim root As XElement = XDocument.Load(fileName).Root
            Me.fileName = fileName
            name = If(root.Attribute("ReportInfo.Name")?.Value, System.IO.Path.GetFileNameWithoutExtension(fileName))
        End Sub

        Public Sub SetParameterValue(name As String, value As Object)
            ' Each call appends one "name: value" line, so a name that is set twice shows twice,
            ' whereas FastReport's SetParameterValue replaces the value of that parameter.
            parameters.Add(name & ": " & CStr(value))
        End Sub

        Public Sub RegisterData(data As DataSet)
            For Each table As DataTable In data.Tables
                dataSources.Add(New DataSource With {.Table = table})
            Next
        End Sub

        Public Function GetDataSource(name As String) As DataSource
            Return dataSources.Find(Function(d) d.Table.TableName = name)
        End Function

        Public Sub Prepare()
            lines = New List(Of String) From {name}
            lines.AddRange(parameters)
            For Each source As DataSource In dataSources.Where(Function(d) d.Enabled)
                lines.Add("")
                lines.Add("[" & source.Table.TableName & "]")
                lines.Add(String.Join(" | ", source.Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                For Each row As DataRow In source.Table.Rows
                    lines.Add(String.Join(" | ", row.ItemArray))
                Next
            Next
        End Sub

        Public Sub ShowPrepared()
            Preview.Lines = lines.ToArray()
        End Sub

        'The designer's stand-in: a modal window with the report file and its data sources.
        Public Sub Design()
            Dim designer As New Form With {.Text = "Designer: " & fileName, .Width = 600, .Height = 400}
            designer.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both,
                .Lines = {fileName, ""}.Concat(dataSources.Select(Function(d) d.Table.TableName)).ToArray()})
            Dim close As New Button With {.Text = "Schließen", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel}
            designer.Controls.Add(close)
            designer.CancelButton = close
            designer.ShowDialog()
        End Sub

        Public Sub Export(export As Export.Pdf.PDFExport, fileName As String)
            export.Write(lines, fileName)
        End Sub
    End Class

    Public Class DataSource
        Public Property Table As DataTable
        Public Property Enabled As Boolean
    End Class

    Namespace Preview
        Public Class PreviewControl
            Inherits TextBox

            Public Property PageOffset As Point

            Public Sub New()
                Multiline = True
                [ReadOnly] = True
                ScrollBars = ScrollBars.Both
                WordWrap = False
            End Sub
        End Class
    End Namespace

    Namespace Export.Pdf
        Public Class PDFExport
            Friend Sub Write(lines As List(Of String), fileName As String)
                If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then
                    PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
                End If
                Dim font As New XFont("Arial", 10, XFontStyleEx.Regular, New XPdfFontOptions(PdfFontEncoding.WinAnsi))
                Dim document As New PdfDocument
                Dim gfx As XGraphics = Nothing
                Dim y As Double = 0
                For Each line As String In lines
                    If gfx Is Nothing OrElse y > 800 Then
                        gfx = XGraphics.FromPdfPage(document.AddPage())
                        y = 40
                    End If
                    gfx.DrawString(line, font, XBrushes.Black, 40, y)
                    y += 14
                Next
                document.Save(fileName)
            End Sub
        End Class
    End Namespace
End Namespace
