''' <summary>
''' Declares no members here; the tests read the PreviewControl1 of the window that shows a report.
''' </summary>
Public Class frmreport

End Class
