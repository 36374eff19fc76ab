' Stand-in for the commercial control suite's controls: date combo (Janus.Windows.CalendarCombo) built on DateTimePicker.
Imports Janus.Windows.Common

Namespace Janus.Windows.CalendarCombo

    Public Enum VisualStyle
        Office2007
    End Enum

    Public Enum OfficeColorScheme
        Black
    End Enum

    ''' <summary>Style settings of the drop-down calendar; only stored.</summary>
    Public Class DropDownCalendarSettings
        Public Property VisualStyle As VisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
    End Class

    Public Class CalendarCombo
        Inherits DateTimePicker

        Public Sub New()
            Format = DateTimePickerFormat.Short
        End Sub

        Public ReadOnly Property DropDownCalendar As New DropDownCalendarSettings
        Public Property VisualStyle As VisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager
        Public Property ShowTodayButton As Boolean = True

        ''' <summary>Dates outside MinDate..MaxDate are clamped instead of throwing.</summary>
        Public Shadows Property Value As Date
            Get
                Return MyBase.Value
            End Get
            Set(v As Date)
                If v < MinDate Then v = MinDate
                If v > MaxDate Then v = MaxDate
                MyBase.Value = v
            End Set
        End Property

        ''' <summary>The short date text; setting a date text sets Value (text that is no date is ignored).</summary>
        Public Overrides Property Text As String
            Get
                Return Value.ToShortDateString()
            End Get
            Set(v As String)
                Dim d As Date
                If Date.TryParse(v, d) Then Value = d
            End Set
        End Property
    End Class

End Namespace
