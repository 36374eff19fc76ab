' Stand-in for the commercial control suite's controls: shared styling types (Janus.Windows.Common, Janus.Windows.UI).
' The styling members only store what the designer sets; they do not change how the controls look.
Imports System.ComponentModel

Namespace Janus.Windows.Common

    Public Enum VisualStyle
        Office2007
    End Enum

    Public Enum OfficeColorScheme
        Black
    End Enum

    ''' <summary>Designer component that holds colour schemes; the stand-in controls ignore it.</summary>
    Public Class VisualStyleManager
        Inherits Component

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property ColorSchemes As New List(Of JanusColorScheme)
    End Class

    Public Class JanusColorScheme
        Public Property Name As String
        Public Property HighlightTextColor As Color
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property OfficeCustomColor As Color
        Public Property VisualStyle As VisualStyle
    End Class

End Namespace

Namespace Janus.Windows.UI

    Public Enum VisualStyle
        Office2007
    End Enum

    Public Enum OfficeColorScheme
        Black
    End Enum

    Public Enum TriState
        [True]
    End Enum

    ''' <summary>Style sets of a control (button: FormatStyle; tab: SelectedFormatStyle).</summary>
    Public Class StateStyles
        Public ReadOnly Property FormatStyle As FormatStyle
        Public ReadOnly Property SelectedFormatStyle As New FormatStyle(Nothing)

        Friend Sub New(owner As Control)
            FormatStyle = New FormatStyle(owner)
        End Sub
    End Class

    ''' <summary>ForeColor is passed on to the owning control; FontBold is only stored.</summary>
    Public Class FormatStyle
        Private ReadOnly _owner As Control
        Private _foreColor As Color = Color.Empty

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Property FontBold As TriState

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(v As Color)
                _foreColor = v
                If _owner IsNot Nothing Then _owner.ForeColor = v
            End Set
        End Property
    End Class

End Namespace

Namespace Janus.Windows.UI.Dock

    Public Enum PanelVisualStyle
        VS2005
    End Enum

End Namespace
