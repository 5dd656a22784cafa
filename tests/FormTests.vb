Imports ObleFen.My
Imports MySql.Data.MySqlClient

'The jobs of Form1, run as the program runs them: from the folder src/, with its shipped
'report list, SQL and report files, against the shipped MariaDB database.
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so the year of the expected date defaults is taken
    ''' when that test starts.
    ''' </summary>
    Private ReadOnly thisYear As Integer = Year(Now)

    Public Sub New()
        ' Climbs four folders from the test binaries up to src/, so that relative paths such as
        ' "SQL/umsatz.sql", "Export/..." and the program's "./Reports" resolve there.
        Environment.CurrentDirectory = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToArray copies the list first, because closing a form removes it from OpenForms during
        ' the loop.
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
            open.Close()
        Next
        ' Drops the setting changes that tests made in memory (folders, connection string, wait
        ' time), so the next test starts from the saved settings.
        MySettings.Default.Reload()
    End Sub

    Private Function Open(Optional report As Integer = -1) As Form1
        Dim f As New Form1
        f.Show()
        ' With the default of -1 nothing is selected; otherwise the child node at that index under
        ' the single root is selected, and Form1 reacts to that selection.
        If report >= 0 Then f.Treereport.SelectedNode = f.Treereport.Nodes(0).Nodes(report)
        Return f
    End Function

    'Runs an action that opens a modal window, closes that window and returns what it showed.
    Private Function ModalText(action As Action) As String
        Dim shown As String = Nothing
        ' The Tick handler runs on the UI thread because the modal window's message loop keeps
        ' pumping while action() is blocked in it; each tick without a modal window just waits for
        ' the next one.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal)
                                   If dialog Is Nothing Then Return
                                   ' A message box keeps its text in the private field
                                   ' msgbox_text; any other modal window gives its title instead,
                                   ' which is what the designer test compares.
                                   Dim message = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   shown = If(message Is Nothing, dialog.Text, CStr(message.GetValue(dialog)))
                                   dialog.Close()
                               End Sub
        timer.Start()
        action()
        timer.Dispose()
        ' If the action never opened a modal window, shown is still Nothing.
        Return shown
    End Function

    'A new folder that holds a copy of one shipped file and that the setting names.
    Private Function FolderWith(shippedFile As String, setting As String) As String
        ' A random temp folder keeps each test's copy apart from the shipped folders.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.Copy(shippedFile, Path.Combine(folder, Path.GetFileName(shippedFile)))
        MySettings.Default(setting) = folder
        Return folder
    End Function

    Private Function TextBoxIn(parent As Control) As Control
        If TypeOf parent Is TextBox Then Return parent
        ' Depth-first: returns the first TextBox under parent, or Nothing when there is none.
        Return parent.Controls.Cast(Of Control).Select(AddressOf TextBoxIn).FirstOrDefault(Function(c) c IsNot Nothing)
    End Function

    <Fact>
    Public Sub Start_lists_the_reports_of_the_report_list()
        Dim f As Form1 = Open()
        ' Single fails if the tree has more than one root node.
        Dim root As TreeNode = f.Treereport.Nodes.Cast(Of TreeNode).Single()
        Assert.Equal("Auswertungen", root.Text)
        Assert.Equal({"Umsätze", "Kunden je Region"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
    End Sub

    <Fact>
    Public Sub Selecting_a_report_fills_the_grid_with_typed_defaults_and_skips_malformed_lines()
        Dim f As Form1 = Open(0)
        ' Date defaults arrive as Date values, while the amount parameter stays the string "0".
        Assert.Equal(New Date(thisYear, 1, 1), f.Properties.Item(0).Value)
        Assert.Equal(New Date(thisYear, 12, 31), f.Properties.Item(1).Value)
        Assert.Equal("0", f.Properties.Item(2).Value)
        Assert.Equal("Umsatzliste", f.Properties.Item(3).Value)
        f.Treereport.SelectedNode = f.Treereport.Nodes(0).Nodes(1)
        ' The second report's SQL yields two parameters: the table parameter's choices become the
        ' Datasource and its first choice the value, and the year parameter holds an Integer.
        Assert.Equal(2, f.Properties.Item.Count)
        Assert.Equal("Nord", f.Properties.Item(0).Value)
        Assert.Equal({"Nord", "Süd", "West"}, f.Properties.Item(0).Datasource)
        Assert.Equal(thisYear, f.Properties.Item(1).Value)
    End Sub

    <Fact>
    Public Sub Aufbereiten_fills_the_parameters_into_the_SQL_and_previews_the_rows()
        Dim f As Form1 = Open()
        f.Button1.PerformClick()
        ' With no report selected the click does nothing and the preview stays empty.
        Assert.Equal("", f.PreviewControl1.Text)
        f.Treereport.SelectedNode = f.Treereport.Nodes(0).Nodes(0)
        f.Button1.PerformClick()
        Assert.Contains("[Daten]", f.PreviewControl1.Text)
        Assert.Contains("Bauer KG | ", f.PreviewControl1.Text)
        ' After the amount is raised to 500, the parameter line shows in the preview and Bauer
        ' KG's rows drop out, which proves that the SQL received the value.
        f.Properties.Item(2).Value = "500"
        f.Button1.PerformClick()
        Assert.Contains("Mindestbetrag: 500", f.PreviewControl1.Text)
        Assert.DoesNotContain("Bauer KG", f.PreviewControl1.Text)
        f.Treereport.SelectedNode = f.Treereport.Nodes(0).Nodes(1)
        f.Button1.PerformClick()
        ' Each result table of the second report gets its own name, Daten_1 and Daten_2; cells are
        ' joined by " | " and lines by NewLine, and "1610,00" expects a culture that writes a
        ' decimal comma.
        Assert.Contains(String.Join(Environment.NewLine, "[Daten_1]", "id | name", "1 | Albers GmbH", "3 | Claasen AG"), f.PreviewControl1.Text)
        Assert.Contains(String.Join(Environment.NewLine, "[Daten_2]", "Kunde | Summe", "Albers GmbH | 1610,00"), f.PreviewControl1.Text)
        'A text value with a quote goes to the SQL as a value.
        Dim sql As String = Path.Combine(FolderWith("SQL/umsatz.sql", "SQLDir"), "umsatz.sql")
        ' The added condition puts @titel inside quotes; Albers GmbH still appearing shows that
        ' the query ran with the quoted title.
        File.WriteAllText(sql, File.ReadAllText(sql).Replace("ORDER BY", "AND k.name <> '@titel' ORDER BY"))
        f.Treereport.SelectedNode = f.Treereport.Nodes(0).Nodes(0)
        f.Properties.Item(3).Value = "Kunde's Liste"
        f.Button1.PerformClick()
        Assert.Contains("Albers GmbH", f.PreviewControl1.Text)
    End Sub

    <Fact>
    Public Sub A_missing_report_file_is_made_from_empty_frx()
        ' The report folder holds only empty.frx, so umsatz.frx is missing until the click.
        Dim folder As String = FolderWith("Reports/empty.frx", "ReportDir")
        Dim f As Form1 = Open(0)
        f.Button1.PerformClick()
        Assert.True(File.Exists(Path.Combine(folder, "umsatz.frx")))
        Assert.Contains("Albers GmbH", f.PreviewControl1.Text)
    End Sub

    <Fact>
    Public Sub A_missing_SQL_file_is_reported_and_nothing_runs()
        Dim folder As String = FolderWith("SQL/umsatz.sql", "SQLDir")
        Dim f As Form1 = Open(0)
        ' The file is deleted only after the report is selected, so that selecting it could still
        ' read its parameters.
        File.Delete(Path.Combine(folder, "umsatz.sql"))
        Assert.Equal(folder & "\umsatz.sql fehlt.", ModalText(Sub() f.Button1.PerformClick()))
        Assert.Equal("", f.PreviewControl1.Text)
    End Sub

    <Fact>
    Public Sub A_stopped_server_is_started_and_one_that_cannot_start_is_reported()
        Dim f As Form1 = Open(0)
        f.Stop_MySQL()
        ' True here means the stopped server was started again.
        Assert.True(f.check_MySQL())
        ' Nothing listens on port 1, and a one-second wait keeps the failed start short.
        MySettings.Default("mysqlConnectionstring") = "server=127.0.0.1;port=1;uid=oblefen;pwd=oblefen"
        MySettings.Default("StartWaitSeconds") = 1
        Assert.Equal("MySQL konnte nicht gestartet werden.", ModalText(Sub() f.Button1.PerformClick()))
    End Sub

    <Fact>
    Public Sub Export_writes_the_rows_to_a_PDF_named_from_the_parameters()
        Dim f As Form1 = Open(0)
        f.CheckBox4.Checked = True
        f.Properties.Item(3).Value = "Q1/2026"
        f.Button1.PerformClick()
        ' The file name is built from the parameters in reverse order (title with "/" made "_",
        ' amount, end date, start date), then the report file name and ".pdf".
        Dim pdf As String = String.Format("Export/Q1_2026_0_{0}-12-31_{0}-01-01_umsatz.frx.pdf", thisYear)
        ' pdftotext writes the PDF's text to standard output because of "-".
        Dim text As Process = Process.Start(New ProcessStartInfo("pdftotext", pdf & " -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.Contains("Claasen AG", text.StandardOutput.ReadToEnd())
        File.Delete(pdf)
    End Sub

    <Fact>
    Public Sub Design_opens_the_designer_with_the_report_file()
        Dim f As Form1 = Open(0)
        f.CheckBox1.Checked = True
        ' The title is built from the report folder setting "./Reports" joined with a backslash.
        Assert.Equal("Designer: ./Reports\umsatz.frx", ModalText(Sub() f.Button1.PerformClick()))
    End Sub

    <Fact>
    Public Sub Datatable_shows_the_first_result_table_instead_of_the_preview()
        Dim f As Form1 = Open(1)
        f.CheckBox3.Checked = True
        f.Button1.PerformClick()
        Assert.False(f.PreviewControl1.Visible)
        ' Report 1's first table holds the two customers with ids 1 and 3.
        Assert.Equal(2, CType(f.DataGridView1.DataSource, DataTable).Rows.Count)
        ' Clearing the box swaps back without another click.
        f.CheckBox3.Checked = False
        Assert.True(f.PreviewControl1.Visible)
        Assert.False(f.DataGridView1.Visible)
    End Sub

    <Fact>
    Public Sub Eigenes_Fenster_shows_the_report_in_a_frmreport()
        Dim f As Form1 = Open(0)
        f.CheckBox2.Checked = True
        f.Button1.PerformClick()
        ' Single also checks that exactly one such window is open.
        Assert.Contains("Albers GmbH", Application.OpenForms.OfType(Of frmreport).Single().PreviewControl1.Text)
    End Sub

    <Fact>
    Public Sub A_key_released_in_the_grid_runs_the_report_again()
        Dim f As Form1 = Open(0)
        Dim editor As Control = TextBoxIn(f.Properties)
        ' OnKeyUp is protected, so reflection raises the editor's KeyUp, which the grid passes on
        ' as its own KeyUp.
        editor.GetType().GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(editor, {New KeyEventArgs(Keys.Enter)})
        Assert.Contains("Albers GmbH", f.PreviewControl1.Text)
    End Sub

    <Fact>
    Public Sub Daten_aktualisieren_runs_Dataconv()
        Using conn As New MySqlConnection(MySettings.Default.mysqlConnectionstring)
            conn.Open()
            Dim command As New MySqlCommand("DELETE FROM umsatz", conn)
            command.ExecuteNonQuery()
            Open().DatenAktualisierenToolStripMenuItem.PerformClick()
            command.CommandText = "SELECT COUNT(*) FROM umsatz"
            Dim deadline As Date = Now.AddSeconds(15)
            ' The refill can finish after PerformClick returns, so the count is polled every 200
            ' ms for up to 15 seconds before 6 rows are expected.
            Do While CInt(command.ExecuteScalar()) = 0 AndAlso Now < deadline
                Threading.Thread.Sleep(200)
            Loop
            Assert.Equal(6, CInt(command.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub Beenden_closes_the_window()
        Dim f As Form1 = Open()
        f.BeendenToolStripMenuItem.PerformClick()
        ' Closing a form that was shown without a modal loop also disposes it.
        Assert.True(f.IsDisposed)
    End Sub
End Class
