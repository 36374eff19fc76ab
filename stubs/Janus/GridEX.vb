' Stand-in for the commercial control suite's controls: data grid (Janus.Windows.GridEX) built on DataGridView,
' and the edit controls of Janus.Windows.GridEX.EditControls.
Imports System.ComponentModel
Imports Janus.Windows.Common

Namespace Janus.Windows.GridEX

    Public Enum VisualStyle
        Office2007
    End Enum

    Public Enum OfficeColorScheme
        Black
    End Enum

    Public Enum TextAlignment
        Near
    End Enum

    ''' <summary>0 (the default) is plain text editing.</summary>
    Public Enum EditType
        NoEdit = 1
        DropDownList = 2
    End Enum

    ''' <summary>
    ''' Grid bound to DataSource/DataMember. RetrieveStructure creates one column per table column;
    ''' the settings made on Tables(0).Columns(i) afterwards are applied to the grid at once.
    ''' </summary>
    Public Class GridEX
        Inherits DataGridView

        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            EditMode = DataGridViewEditMode.EditOnEnter
            ' A handled DataError suppresses the default error dialog.
            AddHandler DataError, Sub(s, e) e.ThrowException = False
        End Sub

        Friend FillingEditor As Boolean

        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim cb = TryCast(e.Control, ComboBox)
            If cb Is Nothing Then Return
            RemoveHandler cb.SelectedIndexChanged, AddressOf ValueListPicked
            AddHandler cb.SelectedIndexChanged, AddressOf ValueListPicked
        End Sub

        ' A pick in a value-list drop-down goes into the bound row at once.
        Private Sub ValueListPicked(sender As Object, e As EventArgs)
            If FillingEditor OrElse Not IsCurrentCellInEditMode OrElse Not TypeOf CurrentCell Is ValueListCell Then Return
            NotifyCurrentCellDirty(True)
            CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Public ReadOnly Property Tables As New List(Of GridEXTable)
        ''' <summary>
        ''' GroupByBoxVisible, VisualStyle, OfficeColorScheme and VisualStyleManager are only stored
        ''' in this stub and never change what the grid shows, while the suite's grid uses them to
        ''' show its group-by box and to set its painting style.
        ''' </summary>
        Public Property GroupByBoxVisible As Boolean = True
        Public Property VisualStyle As VisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager

        Public Sub RetrieveStructure()
            Tables.Clear()
            Columns.Clear()
            Dim table As DataTable = TryCast(DataSource, DataTable)
            Dim ds = TryCast(DataSource, DataSet)
            If ds IsNot Nothing Then
                If ds.Tables.Contains(DataMember) Then
                    table = ds.Tables(DataMember)
                ElseIf ds.Tables.Count > 0 Then
                    table = ds.Tables(0)
                End If
            End If
            If table Is Nothing Then Return
            Dim t As New GridEXTable()
            For Each dc As DataColumn In table.Columns
                Dim gc As New DataGridViewTextBoxColumn With {.Name = dc.ColumnName, .DataPropertyName = dc.ColumnName}
                Columns.Add(gc)
                t.Columns.Add(New GridEXColumn(Me, dc.ColumnName, dc.Caption, gc.Width))
            Next
            Tables.Add(t)
            For Each c In t.Columns
                c.Apply()
            Next
        End Sub

        ''' <summary>Puts a column of the right kind in place of the column with the same name.</summary>
        Friend Function ReplaceColumn(old As DataGridViewColumn, col As DataGridViewColumn) As DataGridViewColumn
            col.Name = old.Name
            col.DataPropertyName = old.DataPropertyName
            Dim i = old.Index
            Columns.RemoveAt(i)
            Columns.Insert(i, col)
            Return col
        End Function
    End Class

    Public Class GridEXTable
        Public ReadOnly Property Columns As New List(Of GridEXColumn)
    End Class

    Public Class GridEXColumn
        Private ReadOnly _grid As GridEX
        Private ReadOnly _name As String
        Private _caption As String
        Private _width As Integer
        Private _editType As EditType
        Private _hasValueList As Boolean

        Friend Sub New(grid As GridEX, name As String, caption As String, width As Integer)
            _grid = grid
            _name = name
            _caption = caption
            _width = width
            ValueList = New GridEXValueListItemCollection(Me)
        End Sub

        ''' <summary>Items for a DropDownList column: the grid shows Text and stores Value.</summary>
        Public ReadOnly Property ValueList As GridEXValueListItemCollection
        Public Property LimitToList As Boolean
        ''' <summary>Only stored: the grid does not let the user add rows.</summary>
        Public Property DefaultValue As Object

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(v As String)
                _caption = v : Apply()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(v As Integer)
                _width = v : Apply()
            End Set
        End Property

        Public Property EditType As EditType
            Get
                Return _editType
            End Get
            Set(v As EditType)
                _editType = v : Apply()
            End Set
        End Property

        Public Property HasValueList As Boolean
            Get
                Return _hasValueList
            End Get
            Set(v As Boolean)
                _hasValueList = v : Apply()
            End Set
        End Property

        ''' <summary>Brings the grid column in line with these settings.</summary>
        Friend Sub Apply()
            If Not _grid.Columns.Contains(_name) Then Return
            Dim col = _grid.Columns(_name)
            Dim wantList = _editType = EditType.DropDownList AndAlso _hasValueList
            If wantList AndAlso Not TypeOf col Is ValueListColumn Then
                col = _grid.ReplaceColumn(col, New ValueListColumn(Me))
            ElseIf Not wantList AndAlso TypeOf col Is ValueListColumn Then
                col = _grid.ReplaceColumn(col, New DataGridViewTextBoxColumn())
            End If
            col.HeaderText = _caption
            col.Width = _width
            col.ReadOnly = _editType = EditType.NoEdit
            _grid.InvalidateColumn(col.Index)
        End Sub
    End Class

    Public Class GridEXValueListItem
        Private _text As String
        Private _value As Object
        Friend Owner As GridEXValueListItemCollection

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(v As String)
                _text = v : Changed()
            End Set
        End Property

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(v As Object)
                _value = v : Changed()
            End Set
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.Column.Apply()
        End Sub
    End Class

    Public Class GridEXValueListItemCollection
        Private ReadOnly _items As New List(Of GridEXValueListItem)
        Friend ReadOnly Column As GridEXColumn

        Friend Sub New(column As GridEXColumn)
            Me.Column = column
        End Sub

        Public Sub Add(item As GridEXValueListItem)
            item.Owner = Me
            _items.Add(item)
            Column.Apply()
        End Sub

        ''' <summary>Orders the items by Value as a string, ordinal.</summary>
        Public Sub Sort()
            _items.Sort(Function(a, b) String.CompareOrdinal(Convert.ToString(a.Value), Convert.ToString(b.Value)))
            Column.Apply()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As GridEXValueListItem
            Get
                Return _items(index)
            End Get
        End Property

        Friend Function IndexOfValue(value As Object) As Integer
            Dim s = Convert.ToString(value)
            Return _items.FindIndex(Function(i) Object.Equals(i.Value, value) OrElse Convert.ToString(i.Value) = s)
        End Function

        Friend Function FindByText(text As String) As GridEXValueListItem
            Return _items.Find(Function(i) i.Text = text)
        End Function
    End Class

    ''' <summary>Combo column whose cells map between a GridEXColumn's value list Values and Texts.</summary>
    Friend Class ValueListColumn
        Inherits DataGridViewComboBoxColumn

        Friend ReadOnly Source As GridEXColumn

        Public Sub New()
            CellTemplate = New ValueListCell()
        End Sub

        Friend Sub New(source As GridEXColumn)
            Me.New()
            Me.Source = source
        End Sub
    End Class

    Friend Class ValueListCell
        Inherits DataGridViewComboBoxCell

        Private ReadOnly Property List As GridEXValueListItemCollection
            Get
                Dim col = TryCast(OwningColumn, ValueListColumn)
                Return If(col Is Nothing OrElse col.Source Is Nothing, Nothing, col.Source.ValueList)
            End Get
        End Property

        ' Shows the Text of the item with the cell's value, or the value itself when no item has it.
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                valueTypeConverter As TypeConverter, formattedValueTypeConverter As TypeConverter,
                context As DataGridViewDataErrorContexts) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Dim i = If(List Is Nothing, -1, List.IndexOfValue(value))
            Return If(i < 0, Convert.ToString(value), List(i).Text)
        End Function

        ' Stores the Value of the picked item.
        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle,
                formattedValueTypeConverter As TypeConverter, valueTypeConverter As TypeConverter) As Object
            Dim text = Convert.ToString(formattedValue)
            Dim item = If(List Is Nothing, Nothing, List.FindByText(text))
            If item IsNot Nothing Then Return item.Value
            ' Nothing picked (the value is not in the list): the value stays as it is.
            Return If(text = "" AndAlso RowIndex >= 0, Value, CObj(text))
        End Function

        ' The drop-down always lists the current item texts.
        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            Dim grid = CType(DataGridView, GridEX)
            grid.FillingEditor = True
            Try
                MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
                Dim cb = TryCast(grid.EditingControl, ComboBox)
                If cb Is Nothing OrElse List Is Nothing Then Return
                cb.Items.Clear()
                For i = 0 To List.Count - 1
                    cb.Items.Add(If(List(i).Text, ""))
                Next
                ' A value that is not in the list leaves the drop-down without selection.
                cb.SelectedIndex = List.IndexOfValue(GetValue(rowIndex))
            Finally
                grid.FillingEditor = False
            End Try
        End Sub
    End Class

End Namespace

Namespace Janus.Windows.GridEX.EditControls

    Public Class EditBox
        Inherits TextBox

        ''' <summary>
        ''' In this stub TextAlignment, VisualStyle and VisualStyleManager are only stored and
        ''' change nothing on screen, unlike the suite's edit controls, which align and paint their
        ''' text by them; IntegerUpDown does the same with its own three.
        ''' </summary>
        Public Property TextAlignment As Global.Janus.Windows.GridEX.TextAlignment
        Public Property VisualStyle As Global.Janus.Windows.GridEX.VisualStyle
        Public Property VisualStyleManager As VisualStyleManager
    End Class

    ''' <summary>NumericUpDown with Integer values; Minimum 0, Maximum Integer.MaxValue by default.</summary>
    Public Class IntegerUpDown
        Inherits NumericUpDown

        Public Sub New()
            MyBase.Maximum = Integer.MaxValue
        End Sub

        Public Property TextAlignment As Global.Janus.Windows.GridEX.TextAlignment
        Public Property VisualStyle As Global.Janus.Windows.GridEX.VisualStyle
        Public Property VisualStyleManager As VisualStyleManager

        Public Shadows Property Minimum As Integer
            Get
                Return CInt(MyBase.Minimum)
            End Get
            Set(v As Integer)
                MyBase.Minimum = v
            End Set
        End Property

        Public Shadows Property Maximum As Integer
            Get
                Return CInt(MyBase.Maximum)
            End Get
            Set(v As Integer)
                MyBase.Maximum = v
            End Set
        End Property

        ''' <summary>Values outside Minimum..Maximum are clamped instead of throwing.</summary>
        Public Shadows Property Value As Integer
            Get
                Return CInt(MyBase.Value)
            End Get
            Set(v As Integer)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, v))
            End Set
        End Property
    End Class

End Namespace
