' Stand-in for the desktop mail program's interop library: the enumerations the plug-in names,
' with the mail program's documented numbers.
Namespace Microsoft.Office.Interop.Outlook

    ''' <summary>Kind of item a folder holds by default, or a new item is made as.</summary>
    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
        olContactItem = 2
        olTaskItem = 3
    End Enum

    Public Enum OlGender
        olUnspecified = 0
        olFemale = 1
        olMale = 2
    End Enum

    Public Enum OlImportance
        olImportanceLow = 0
        olImportanceNormal = 1
        olImportanceHigh = 2
    End Enum

    ''' <summary>olRecursWeekly is the stand-in's default for a fresh recurrence pattern.</summary>
    Public Enum OlRecurrenceType
        olRecursWeekly = 1
        olRecursYearly = 5
    End Enum

End Namespace
