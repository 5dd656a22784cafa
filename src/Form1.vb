''' <summary>
''' Lists the reports named in a list file as a tree and, when one is selected, works out its SQL
''' script and FastReport template paths and turns the script's '#' lines into editable entries in a
''' property grid. On the button or a key release it makes sure MySQL answers, starting the server
''' if needed. It then runs the script with the entered values and previews, designs or exports the
''' report. Selection must come before running, since get_filenames and Fill_Parameter set the
''' shared paths and ParameterCollection that Show_Report reads. Grid rows must stay in the same
''' order as ParameterCollection.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Set by get_filenames from the selected tree node; both stay empty until a report node has
    ''' been selected.
    ''' </summary>
    Dim sqlfilename As String
    Dim reportfilename As String

    ''' <summary>
    ''' VB Collections are 1-based, so every loop over these runs from 1 to Count.
    ''' </summary>
    Dim ReportCollection As New Collection
    Dim ParameterCollection As New Collection

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DatenAktualisierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatenAktualisierenToolStripMenuItem.Click
        System.Diagnostics.Process.Start(My.Settings.Dataconv)
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Treereport.Nodes.Clear()

        'ReportCollection aus Datei füllen

        FileOpen(1, My.Settings.ReportList, OpenMode.Input)
        Dim line As String
        ' Each value read with Input becomes one Report, so the list file holds one report
        ' definition per field.
        Do While Not EOF(1)
            Input(1, line)
            ReportCollection.Add(New Report(line))
        Loop
        FileClose(1)

        'TreeView Füllen
        Dim mainnode As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        mainnode.Text = "Auswertungen"
        ' Only the root gets a Tag; report nodes are matched later by their text alone.
        mainnode.Tag = -1
        Treereport.Nodes.Add(mainnode)
        For i As Integer = 1 To ReportCollection.Count
            Dim rep As Report = ReportCollection.Item(i)
            Dim tmpNode As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv
            tmpNode.Text = rep.Reportname
            mainnode.Nodes.Add(tmpNode)
        Next
        Treereport.ExpandAll()
    End Sub

    Sub Fill_Parameter()
        'Parameter aus SQL-Datei holen
        Dim Line As String

        ' Cleared first so that selecting another report does not append to the previous
        ' parameters.
        ParameterCollection.Clear()
        Try
            FileOpen(1, sqlfilename, OpenMode.Input)
            Do While Not EOF(1)
                Input(1, Line)
                Try
                    ' Only lines starting with '#' define parameters; a line whose Reportparameter
                    ' construction throws is skipped and the rest still load.
                    If Strings.Left(Line, 1) = "#" Then
                        ParameterCollection.Add(New Reportparameter(Line))
                    End If
                Catch ex As Exception
                End Try
            Loop
        Catch ex As Exception

        Finally
            ' Runs even when FileOpen failed, so file number 1 is free for the next read.
            FileClose(1)
        End Try

        'Properties vorbereiten
        Properties.ShowCustomProperties = True
        ' Items are added in ParameterCollection order, so grid item d-1 belongs to parameter d;
        ' Show_Report reads values back by that index.
        Properties.Item.Clear()

        If ParameterCollection.Count > 0 Then
            'Properties füllen

            For d As Integer = 1 To ParameterCollection.Count
                Dim reppara As Reportparameter
                reppara = ParameterCollection.Item(d)
                If reppara.Parametertype = "Table" Then
                    ' A Table default is a semicolon list: "A;B;C" shows "A" as the value with A,
                    ' B and C in the dropdown.
                    Dim items() As String = reppara.ParameterDefault.Split(";")

                    Properties.Item.Add(reppara.Parameterbezeichnung, items(0), False, "Tabellenauswahl", "Tabellenauswahl", True)
                    ' Count - 1 addresses the item added on the previous line.
                    Properties.Item(Properties.Item.Count - 1).Datasource = items
                    Properties.Item(Properties.Item.Count - 1).IsDropdownResizable = False

                Else
                    Select Case reppara.ParameterDefault
                        Case "now"
                            Properties.Item.Add(reppara.Parameterbezeichnung, Today, False, "Parameter", "Datum", True)
                        Case Else
                            Dim tmppara As String
                            tmppara = reppara.ParameterDefault
                            ' A numeric default such as "12" becomes a Ganzzahl entry; keywords
                            ' below become year or date entries, and anything else stays text.
                            If IsNumeric(tmppara) Then
                                Properties.Item.Add(reppara.Parameterbezeichnung, tmppara, False, "Parameter", "Ganzzahl", True)
                            ElseIf tmppara = "currentyear" Then
                                Properties.Item.Add(reppara.Parameterbezeichnung, Year(Now), False, "Parameter", "Jahreszahl", True)
                            ElseIf tmppara = "lastyear" Then
                                Properties.Item.Add(reppara.Parameterbezeichnung, Year(Now) - 1, False, "Parameter", "Jahreszahl", True)
                            ElseIf tmppara = "firstofcurrentyear" Then
                                ' The day.month.year text is converted by CDate under the current
                                ' culture.
                                Dim tmpdate As Date = CDate("01.01." & Year(Now).ToString)
                                Properties.Item.Add(reppara.Parameterbezeichnung, tmpdate, False, "Parameter", "Datum", True)
                            ElseIf tmppara = "lastofcurrentyear" Then
                                Dim tmpdate As Date = CDate("31.12." & Year(Now).ToString)
                                Properties.Item.Add(reppara.Parameterbezeichnung, tmpdate, False, "Parameter", "Datum", True)
                            Else
                                Properties.Item.Add(reppara.Parameterbezeichnung, tmppara, False, "Parameter", "Text", True)
                            End If

                    End Select
                End If
            Next
        End If
        Properties.Refresh()
    End Sub
    Sub get_filenames()
        ' All reports are scanned, so if several share the node text the last one wins; with no
        ' match the previous paths stay unchanged.
        For Each re As Report In ReportCollection
            If re.Reportname = Treereport.SelectedNode.Text Then
                sqlfilename = My.Settings.SQLDir
                ' A backslash is added only when missing: directory "sql" and file "a.sql" give
                ' "sql\a.sql".
                If Strings.Right(sqlfilename, 1) <> "\" Then sqlfilename = sqlfilename & "\"
                sqlfilename = sqlfilename & re.sqlfile

                reportfilename = My.Settings.ReportDir
                If Strings.Right(reportfilename, 1) <> "\" Then reportfilename = reportfilename & "\"
                reportfilename = reportfilename & re.reportfile
            End If
        Next
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' check_MySQL can block for the configured wait time while it starts the server.
        If check_MySQL() Then
            Me.Cursor = Cursors.WaitCursor
            Try
                Show_Report()
            Finally
                Me.Cursor = Cursors.Default
            End Try
        Else
            MsgBox("MySQL konnte nicht gestartet werden.")
        End If
    End Sub
    ''' <summary>
    ''' Tries one connection; on failure it runs the start command, waits, and tries exactly once
    ''' more.
    ''' </summary>
    Function check_MySQL() As Boolean
        Dim conn As New MySql.Data.MySqlClient.MySqlConnection()
        conn.ConnectionString = My.Settings.mysqlConnectionstring
        Try
            conn.Open()
            conn.Close()
            Return True
        Catch ex As Exception
            Start_MySQL()
            Try
                conn.Open()
                conn.Close()
                Return True
            Catch ex2 As Exception
                Return False
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Busy-waits while pumping messages, so the window keeps repainting during the wait.
    ''' </summary>
    Function Start_MySQL()
        System.Diagnostics.Process.Start(My.Settings.StartMySQL)

        Dim ende As Date = Now
        ende = ende.AddSeconds(My.Settings.StartWaitSeconds)
        While Now < ende
            Application.DoEvents()
        End While
    End Function

    Function Stop_MySQL()
        System.Diagnostics.Process.Start(My.Settings.StopMySQL)

        Dim ende As Date = Now
        ' Uses the same StartWaitSeconds setting as Start_MySQL.
        ende = ende.AddSeconds(My.Settings.StartWaitSeconds)
        While Now < ende
            Application.DoEvents()
        End While
    End Function

    Private Sub Treereport_AfterSelect(sender As Object, e As EventArgs) Handles Treereport.AfterSelect
        ' Errors here, such as no selected node or an unreadable SQL file, are swallowed and leave
        ' the grid as it was.
        Try
            get_filenames()
            Fill_Parameter()
        Catch

        End Try
    End Sub

    Sub Show_Report()

        Dim sqlstr As String = ""
        Dim pdfFile As String

        Dim rpt As New FastReport.Report
        ' Nothing runs until a report has been selected.
        If reportfilename = "" Then Exit Sub
        ' A missing template is created by copying empty.frx from the report directory to the
        ' expected path, then loaded as usual.
        If Not System.IO.File.Exists(reportfilename) Then
            Dim altereportfilename As String = reportfilename
            reportfilename = My.Settings.ReportDir
            If Strings.Right(reportfilename, 1) <> "\" Then reportfilename = reportfilename & "\"
            reportfilename = reportfilename & "empty.frx"
            FileCopy(reportfilename, altereportfilename)
            reportfilename = altereportfilename
        End If

        ' The PDF name starts as the template file name, extension included, and gets parameter
        ' values prefixed below.
        pdfFile = System.IO.Path.GetFileName(reportfilename)
        rpt.Load(reportfilename)

        If Not System.IO.File.Exists(sqlfilename) Then
            MsgBox(sqlfilename & " fehlt.", vbExclamation)
            Exit Sub
        End If


        Dim fs As System.IO.FileStream = New System.IO.FileStream(sqlfilename, IO.FileMode.Open)
        Dim str As System.IO.StreamReader = New System.IO.StreamReader(fs)
        Dim line As String = ""
        Do Until str.Peek < 0
            line = str.ReadLine
            ' Parameter lines are blanked so they never reach MySQL; a '#' later in a line
            ' therefore acts as the statement separator for the split below.
            If Strings.Left(line, 1) = "#" Then line = ""
            sqlstr = sqlstr & " " & vbCrLf & line
        Loop
        str.Close()
        fs.Close()

        Dim MysqlCommand As New MySql.Data.MySqlClient.MySqlCommand
        For i As Integer = 1 To ParameterCollection.Count
            Dim reppara As Reportparameter
            reppara = ParameterCollection.Item(i)
            Dim paramvalue As String

            ' Grid index i-1 matches parameter i because Fill_Parameter added items in collection
            ' order.
            paramvalue = Properties.Item(i - 1).Value
            If reppara.Parametertype = "datetime" Then
                Dim adate As Date = paramvalue
                ' Dates go to SQL as yyyy-MM-dd and to the report as dd.MM.yyyy.
                paramvalue = adate.ToString("yyyy-MM-dd")
                rpt.SetParameterValue(reppara.Parameterbezeichnung, adate.ToString("dd.MM.yyyy"))
                ' Each value is prepended, so parameters A then B with template r.frx end as
                ' "B_A_r.frx.pdf".
                pdfFile = paramvalue & "_" & pdfFile

            Else
                rpt.SetParameterValue(reppara.Parameterbezeichnung, Properties.Item(i - 1).Value.ToString)
                pdfFile = paramvalue.Replace("/", "_").Replace("\", "_") & "_" & pdfFile

            End If
            ' A parameter name written in single quotes in the SQL is unquoted so the command
            ' binds it as a placeholder instead of a literal.
            sqlstr = sqlstr.Replace("'" & reppara.Parametername & "'", reppara.Parametername)
            MysqlCommand.Parameters.AddWithValue(reppara.Parametername, paramvalue)
        Next

        ' ExportPath is joined without adding a separator, so the setting must end with one.
        pdfFile = My.Settings.ExportPath & pdfFile & ".pdf"
        Dim sqlarr() As String = sqlstr.Split("#")

        Dim MeinDataSet As New DataSet

        Dim mysqlConn As New MySql.Data.MySqlClient.MySqlConnection
        mysqlConn.ConnectionString = My.Settings.mysqlConnectionstring
        mysqlConn.Open()

        Dim MysqlAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter("", mysqlConn)

        MysqlCommand.Connection = mysqlConn
        MysqlCommand.CommandType = CommandType.Text

        ' Counts filled tables; it stays 0 on the single-statement path, which selects the data
        ' source names below.
        Dim ZaehlerStaZ As Integer = 0
        Try
            If sqlarr.Length > 1 Then
                For i As Integer = 0 To sqlarr.Length - 1
                    ' Fragments of 10 characters or fewer, such as bare line breaks between
                    ' separators, are skipped; the rest fill Daten_1, Daten_2 and so on in order.
                    If sqlarr(i).Length > 10 Then
                        MysqlCommand.CommandText = sqlarr(i)
                        MysqlAdapter.SelectCommand = MysqlCommand
                        ZaehlerStaZ = ZaehlerStaZ + 1
                        MysqlAdapter.Fill(MeinDataSet, "Daten_" & ZaehlerStaZ.ToString)
                    End If
                Next
            Else
                MysqlCommand.CommandText = sqlstr
                MysqlAdapter.SelectCommand = MysqlCommand
                MysqlAdapter.Fill(MeinDataSet, "Daten")
            End If
        Finally
            ' Runs even when a query fails, closing the connection before the exception
            ' propagates.
            MysqlCommand.Dispose()
            mysqlConn.Close()
        End Try


        rpt.RegisterData(MeinDataSet)

        ' The template must define data sources with exactly these table names, or GetDataSource
        ' finds nothing to enable.
        If ZaehlerStaZ > 0 Then
            For i As Integer = 1 To ZaehlerStaZ
                rpt.GetDataSource("Daten_" & i.ToString).Enabled = True
            Next
        Else
            rpt.GetDataSource("Daten").Enabled = True
        End If

        rpt.Preview = PreviewControl1
        rpt.Prepare()
        ' Export mode writes only the PDF and leaves the preview and grid untouched.
        If CheckBox4.Checked Then
            Dim pdf1 As New FastReport.Export.Pdf.PDFExport
            rpt.Export(pdf1, pdfFile)
        Else
            If CheckBox1.Checked Then
                rpt.Design()
            Else
                rpt.ShowPrepared()
            End If
            ' A second copy goes to a separate frmreport window and the embedded preview is
            ' hidden.
            If CheckBox2.Checked Then
                Dim frm As New frmreport
                rpt.Preview = frm.PreviewControl1
                rpt.ShowPrepared()
                frm.Show()
                PreviewControl1.Visible = False
            Else
                PreviewControl1.Visible = True
            End If

            DataGridView1.DataSource = Nothing
            ' The grid shows only the first filled table.
            DataGridView1.DataSource = MeinDataSet.Tables(0)

            ' This visibility choice overrides the one made just above.
            If CheckBox3.Checked Then
                DataGridView1.Visible = True
                PreviewControl1.Visible = False
            Else
                DataGridView1.Visible = False
                PreviewControl1.Visible = True
            End If

        End If


    End Sub


    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then
            DataGridView1.Visible = True
            PreviewControl1.Visible = False
        Else
            DataGridView1.Visible = False
            PreviewControl1.Visible = True
        End If

    End Sub

    Private Sub Properties_Click(sender As Object, e As EventArgs) Handles Properties.Click

    End Sub

    Private Sub Properties_KeyUp(sender As Object, e As KeyEventArgs) Handles Properties.KeyUp
        ' Releasing any key in the grid reruns the full query and report.
        If e.KeyCode <> Keys.None Then
            Button1_Click(sender, e)
        End If
    End Sub
End Class
