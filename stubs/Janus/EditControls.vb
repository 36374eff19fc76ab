' Stand-in for the commercial control suite's controls: edit controls (Janus.Windows.EditControls),
' each built on the matching Windows Forms control.
Imports System.ComponentModel
Imports VisualStyleManager = Janus.Windows.Common.VisualStyleManager
Imports Janus.Windows.UI

Namespace Janus.Windows.EditControls

    Public Enum TextAlignment
        Near
    End Enum

    Public Enum BackgroundStyle
        PanelInherit
    End Enum

    ''' <summary>0 (the default) is an editable combo; DropDownList only lets the user pick an item.</summary>
    Public Enum ComboStyle
        DropDownList = 1
    End Enum

    Public Class UIButton
        Inherits Button

        Private _icon As Icon
        Private _imageSize As New Size(16, 16)
        Private _toolTip As ToolTip
        Private _toolTipText As String = ""

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
            StateStyles = New StateStyles(Me)
        End Sub

        Public ReadOnly Property StateStyles As StateStyles
        Public Property VisualStyle As VisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager

        ''' <summary>Shown as the button image, at ImageSize.</summary>
        Public Property Icon As Icon
            Get
                Return _icon
            End Get
            Set(v As Icon)
                _icon = v
                Image = If(v Is Nothing, Nothing, New Icon(v, _imageSize).ToBitmap())
            End Set
        End Property

        Public Property ImageSize As Size
            Get
                Return _imageSize
            End Get
            Set(v As Size)
                _imageSize = v
                Icon = _icon
            End Set
        End Property

        Public Property TextHorizontalAlignment As TextAlignment

        Public Property ToolTipText As String
            Get
                Return _toolTipText
            End Get
            Set(v As String)
                _toolTipText = If(v, "")
                If _toolTip Is Nothing Then _toolTip = New ToolTip()
                _toolTip.SetToolTip(Me, _toolTipText)
            End Set
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _toolTip IsNot Nothing Then _toolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class UICheckBox
        Inherits CheckBox

        Public Property VisualStyle As VisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager
        Public Property ImageSize As Size
    End Class

    Public Class UIRadioButton
        Inherits RadioButton

        Public Property VisualStyle As VisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager
    End Class

    Public Class UIGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Property VisualStyle As Global.Janus.Windows.UI.Dock.PanelVisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager
        Public Property BackgroundStyle As BackgroundStyle
        Public Property BorderColor As Color
        Public Property Icon As Icon
        Public Property ImageSize As Size

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UIProgressBar
        Inherits ProgressBar

        Public Property VisualStyle As VisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager

        ''' <summary>Values outside Minimum..Maximum are clamped instead of throwing.</summary>
        Public Shadows Property Value As Integer
            Get
                Return MyBase.Value
            End Get
            Set(v As Integer)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, v))
            End Set
        End Property
    End Class

    Public Class UIComboBoxItem
        Public Property Text As String
        Public Property Value As Object

        Public Overrides Function ToString() As String
            Return If(Text, "")
        End Function
    End Class

    Public Class UIComboBoxItemCollection
        Private ReadOnly _owner As UIComboBox

        Friend Sub New(owner As UIComboBox)
            _owner = owner
        End Sub

        Public Function Add(text As String, value As Object) As UIComboBoxItem
            Dim item As New UIComboBoxItem With {.Text = text, .Value = value}
            Add(item)
            Return item
        End Function

        Public Function Add(item As UIComboBoxItem) As Integer
            Dim list = _owner.BaseItems
            If Not _owner.Sorted Then Return list.Add(item)
            Dim i = 0
            While i < list.Count AndAlso String.Compare(Me(i).Text, item.Text, StringComparison.CurrentCulture) <= 0
                i += 1
            End While
            list.Insert(i, item)
            Return i
        End Function

        Public Sub Clear()
            _owner.BaseItems.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _owner.BaseItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UIComboBoxItem
            Get
                Return CType(_owner.BaseItems(index), UIComboBoxItem)
            End Get
        End Property
    End Class

    ''' <summary>A ComboBox whose items are UIComboBoxItem (Text shown, Value returned by SelectedValue).</summary>
    Public Class UIComboBox
        Inherits ComboBox

        Private _comboStyle As ComboStyle
        Private _sorted As Boolean
        Private _quiet As Boolean
        Private _raisingValue As Boolean

        Public Sub New()
            Items = New UIComboBoxItemCollection(Me)
        End Sub

        Public Property VisualStyle As VisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager
        Public Shadows ReadOnly Property Items As UIComboBoxItemCollection

        Friend ReadOnly Property BaseItems As ObjectCollection
            Get
                Return MyBase.Items
            End Get
        End Property

        Public Property ComboStyle As ComboStyle
            Get
                Return _comboStyle
            End Get
            Set(v As ComboStyle)
                _comboStyle = v
                DropDownStyle = If(v = ComboStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        ''' <summary>Keeps the items ordered by Text; the selected item stays selected.</summary>
        Public Shadows Property Sorted As Boolean
            Get
                Return _sorted
            End Get
            Set(v As Boolean)
                _sorted = v
                If Not v OrElse BaseItems.Count < 2 Then Return
                Dim sel = SelectedItem
                Dim arr = BaseItems.Cast(Of UIComboBoxItem)().OrderBy(Function(i) i.Text, StringComparer.CurrentCulture).ToArray()
                _quiet = True
                Try
                    BeginUpdate()
                    BaseItems.Clear()
                    BaseItems.AddRange(arr)
                    EndUpdate()
                    SelectedItem = sel
                Finally
                    _quiet = False
                End Try
            End Set
        End Property

        Public Shadows Property SelectedItem As UIComboBoxItem
            Get
                Return TryCast(MyBase.SelectedItem, UIComboBoxItem)
            End Get
            Set(v As UIComboBoxItem)
                SelectedIndex = If(v Is Nothing, -1, BaseItems.IndexOf(v))
            End Set
        End Property

        ''' <summary>Value of the selected item; setting it selects the first item with an equal Value.</summary>
        Public Shadows Property SelectedValue As Object
            Get
                Dim item = SelectedItem
                Return If(item Is Nothing, Nothing, item.Value)
            End Get
            Set(v As Object)
                For i = 0 To Items.Count - 1
                    If Object.Equals(Items(i).Value, v) Then SelectedIndex = i : Return
                Next
                SelectedIndex = -1
            End Set
        End Property

        ''' <summary>Setting the text of an item selects that item.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(v As String)
                For i = 0 To Items.Count - 1
                    If Items(i).Text = v Then SelectedIndex = i : Return
                Next
                If SelectedIndex <> -1 Then SelectedIndex = -1
                If DropDownStyle <> ComboBoxStyle.DropDownList Then MyBase.Text = v
            End Set
        End Property

        ' SelectedValueChanged fires exactly once after each SelectedIndexChanged, on every runtime.
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If _quiet Then Return
            MyBase.OnSelectedIndexChanged(e)
            _raisingValue = True
            Try
                OnSelectedValueChanged(EventArgs.Empty)
            Finally
                _raisingValue = False
            End Try
        End Sub

        Protected Overrides Sub OnSelectedValueChanged(e As EventArgs)
            If _raisingValue Then MyBase.OnSelectedValueChanged(e)
        End Sub
    End Class

End Namespace
