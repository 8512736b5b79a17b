' Stands for BrightIdeasSoftware.DataListView of the ObjectListView library, which no registry serves:
' a Windows Forms ListView that shows the items of its DataSource (a DataTable, DataView,
' BindingSource or list), one column per bindable property of the items, with the selected model object
' and a model filter. Only the members that the register calls.

''' <summary>
''' Decides whether a model object is shown while filtering is on.
''' </summary>
Public Interface IModelFilter
    Function Filter(modelObject As Object) As Boolean
End Interface

''' <summary>
''' Shows the model objects that have the text, ignoring case, in any of their columns.
''' </summary>
Public Class TextMatchFilter
    Implements IModelFilter

    Private ReadOnly _listView As DataListView
    Private ReadOnly _text As String

    Public Sub New(listView As DataListView, text As String)
        _listView = listView
        _text = text
    End Sub

    Public Function Filter(modelObject As Object) As Boolean Implements IModelFilter.Filter
        Return _listView.GetCellTexts(modelObject).Any(Function(cell) cell.IndexOf(_text, StringComparison.CurrentCultureIgnoreCase) >= 0)
    End Function
End Class

Public Class DataListView
    Inherits ListView

    Private _dataSource As Object
    Private _properties As PropertyDescriptorCollection = PropertyDescriptorCollection.Empty
    Private _objects As IList = New ArrayList()
    Private _modelFilter As IModelFilter
    Private _useFiltering As Boolean
    Private _buildingList As Boolean

    ''' <summary>
    ''' Setting it builds a column for each browsable property of the items (a hidden DataTable column
    ''' is not browsable) and shows every item.
    ''' </summary>
    Public Property DataSource As Object
        Get
            Return _dataSource
        End Get
        Set(value As Object)
            _dataSource = value
            _properties = New PropertyDescriptorCollection(If(value Is Nothing, PropertyDescriptorCollection.Empty, ListBindingHelper.GetListItemProperties(value)).Cast(Of PropertyDescriptor)().Where(Function(p) p.IsBrowsable).ToArray())
            _objects = If(value Is Nothing, New ArrayList(), ListBindingHelper.GetList(value))
            BeginUpdate()
            Columns.Clear()
            For Each p As PropertyDescriptor In _properties
                Columns.Add(p.DisplayName)
            Next
            EndUpdate()
            BuildList()
            For Each column As ColumnHeader In Columns
                column.Width = -2
            Next
        End Set
    End Property

    Public Property UseFiltering As Boolean
        Get
            Return _useFiltering
        End Get
        Set(value As Boolean)
            _useFiltering = value
            BuildList()
        End Set
    End Property

    ''' <summary>
    ''' Applies only while UseFiltering is on; Nothing shows every item.
    ''' </summary>
    Public Property ModelFilter As IModelFilter
        Get
            Return _modelFilter
        End Get
        Set(value As IModelFilter)
            _modelFilter = value
            BuildList()
        End Set
    End Property

    ''' <summary>
    ''' The model object of the first selected row, or Nothing.
    ''' </summary>
    Public ReadOnly Property SelectedObject As Object
        Get
            Return If(SelectedItems.Count = 0, Nothing, SelectedItems(0).Tag)
        End Get
    End Property

    ''' <summary>
    ''' The number of rows shown, after filtering.
    ''' </summary>
    Public Function GetItemCount() As Integer
        Return Items.Count
    End Function

    Friend Function GetCellTexts(modelObject As Object) As String()
        Return (From p As PropertyDescriptor In _properties Select Convert.ToString(p.GetValue(modelObject))).ToArray()
    End Function

    ''' <summary>
    ''' Rebuilding keeps the selected rows that are still shown selected, and reports a selection change
    ''' when it drops any.
    ''' </summary>
    Private Sub BuildList()
        Dim selected = (From item As ListViewItem In SelectedItems Select item.Tag).ToList()
        _buildingList = True
        BeginUpdate()
        Items.Clear()
        For Each modelObject In _objects
            If Not _useFiltering OrElse _modelFilter Is Nothing OrElse _modelFilter.Filter(modelObject) Then
                Items.Add(New ListViewItem(GetCellTexts(modelObject)) With {.Tag = modelObject, .Selected = selected.Contains(modelObject)})
            End If
        Next
        EndUpdate()
        _buildingList = False
        If SelectedItems.Count <> selected.Count Then OnSelectedIndexChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The ListView's own reports while the rows are rebuilt are held back.
    ''' </summary>
    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
        If Not _buildingList Then MyBase.OnSelectedIndexChanged(e)
    End Sub

End Class
