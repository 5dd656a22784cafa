'Stand-in for Syncfusion's TreeViewAdv and TreeNodeAdv, which no registry here serves:
'a plain Windows Forms TreeView with the members that Form1 and its designer use.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeViewAdv
        Inherits TreeView
        Implements ISupportInitialize

        Public Property BeforeTouchSize As Size
        Public Property CanSelectDisabledNode As Boolean
        Public Property MetroColor As Color
        Public Property ShowFocusRect As Boolean
        Public ReadOnly Property HelpTextControl As New Label
        Public ReadOnly Property ToolTipControl As New Label

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TreeNodeAdv
        Inherits TreeNode
    End Class
End Namespace
