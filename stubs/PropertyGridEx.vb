'Stand-in for the PropertyGridEx control, which no registry here serves: a Windows Forms
'PropertyGrid that shows its Item collection as editable properties, with the members that Form1 uses.
Namespace PropertyGridEx
    Public Class PropertyGridEx
        Inherits PropertyGrid

        Public ReadOnly Property Item As New CustomPropertyCollection
        Public Property ShowCustomProperties As Boolean
        ''' <summary>
        ''' Only stored; nothing here widens the name column as the library's AutoSizeProperties
        ''' does.
        ''' </summary>
        Public Property AutoSizeProperties As Boolean
        Public Property DocCommentImage As Image
        ''' <summary>
        ''' These labels and the tool strip are new controls that no grid shows, so setting their
        ''' text here changes nothing on screen, whereas the library's members reach the grid's own
        ''' comment area and toolbar.
        ''' </summary>
        Public ReadOnly Property DocCommentTitle As New Label
        Public ReadOnly Property DocCommentDescription As New Label
        Public ReadOnly Property ToolStrip As New ToolStrip

        'With ShowCustomProperties set, Refresh shows the Item collection anew.
        Public Overrides Sub Refresh()
            If ShowCustomProperties Then SelectedObject = Item
            MyBase.Refresh()
        End Sub

        'A key released in the grid's editor is raised as the grid's own KeyUp.
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ForwardKeyUp(e.Control)
        End Sub

        Private Sub ForwardKeyUp(c As Control)
            AddHandler c.KeyUp, Sub(sender, e) OnKeyUp(e)
            AddHandler c.ControlAdded, Sub(sender, e) ForwardKeyUp(e.Control)
            For Each child As Control In c.Controls
                ForwardKeyUp(child)
            Next
        End Sub
    End Class

    Public Class CustomProperty
        Public Property Name As String
        Public Property Value As Object
        Public Property IsReadOnly As Boolean
        Public Property Category As String
        Public Property Description As String
        Public Property Visible As Boolean
        Public Property Datasource As ICollection
        Public Property IsDropdownResizable As Boolean
    End Class

    'What the grid shows: one property for each visible entry.
    Public Class CustomPropertyCollection
        Inherits CustomTypeDescriptor

        Private ReadOnly entries As New List(Of CustomProperty)

        Public Sub Add(name As String, value As Object, isReadOnly As Boolean, category As String, description As String, visible As Boolean)
            entries.Add(New CustomProperty With {.Name = name, .Value = value, .IsReadOnly = isReadOnly, .Category = category, .Description = description, .Visible = visible})
        End Sub

        Public Sub Clear()
            entries.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return entries.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As CustomProperty
            Get
                Return entries(index)
            End Get
        End Property

        Public Overrides Function GetProperties() As PropertyDescriptorCollection
            Return GetProperties(Nothing)
        End Function

        Public Overrides Function GetProperties(attributes() As Attribute) As PropertyDescriptorCollection
            Return New PropertyDescriptorCollection(entries.Where(Function(p) p.Visible).Select(Function(p) New CustomPropertyDescriptor(p)).ToArray())
        End Function
    End Class

    Friend Class CustomPropertyDescriptor
        Inherits PropertyDescriptor

        Private ReadOnly entry As CustomProperty

        Public Sub New(entry As CustomProperty)
            MyBase.New(entry.Name, {New CategoryAttribute(entry.Category), New DescriptionAttribute(entry.Description)})
            Me.entry = entry
        End Sub

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return GetType(CustomPropertyCollection)
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType As Type
            Get
                Return If(entry.Value Is Nothing, GetType(String), entry.Value.GetType())
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return entry.IsReadOnly
            End Get
        End Property

        'An entry with a Datasource is picked from a dropdown of its choices.
        Public Overrides ReadOnly Property Converter As TypeConverter
            Get
                ' The dropdown here is the grid's plain list of standard values, and
                ' IsDropdownResizable is never read.
                Return If(entry.Datasource Is Nothing, MyBase.Converter, New ChoiceConverter(entry.Datasource))
            End Get
        End Property

        Public Overrides Function GetValue(component As Object) As Object
            Return entry.Value
        End Function

        Public Overrides Sub SetValue(component As Object, value As Object)
            entry.Value = value
            OnValueChanged(component, EventArgs.Empty)
        End Sub

        Public Overrides Function CanResetValue(component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
            Return False
        End Function
    End Class

    Friend Class ChoiceConverter
        Inherits StringConverter

        Private ReadOnly choices As ICollection

        Public Sub New(choices As ICollection)
            Me.choices = choices
        End Sub

        Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection
            Return New StandardValuesCollection(choices)
        End Function
    End Class
End Namespace
