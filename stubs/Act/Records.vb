' Stand-in for the CRM program's records kept on contacts: notes, histories and scheduled
' activities, with the queries that filter and sort them.

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Act.Framework.Contacts

Namespace Act.Framework.Notes

    Public Class Note
        Friend Contact As Contact
        Public ReadOnly Property DisplayDate As Date
        ''' <summary>Plain text, or RTF starting with "{\".</summary>
        Public ReadOnly Property NoteText As String
        ''' <summary>The attached file, or Nothing.</summary>
        Public ReadOnly Property Attachment As Global.Act.Framework.Attachments.Attachment

        Friend Sub New(ByVal contact As Contact, ByVal displayDate As Date, ByVal noteText As String, ByVal attachment As Global.Act.Framework.Attachments.Attachment)
            Me.Contact = contact
            Me.DisplayDate = displayDate
            Me.NoteText = noteText
            Me.Attachment = attachment
        End Sub

        Public ReadOnly Property HasAttachment() As Boolean
            Get
                Return Attachment IsNot Nothing
            End Get
        End Property
    End Class

    Public Class NoteList
        Inherits ReadOnlyCollection(Of Note)

        Friend Sub New(ByVal items As IList(Of Note))
            MyBase.New(items)
        End Sub
    End Class

    ''' <summary>A note field to sort by; the only one is DISPLAYDATE.</summary>
    Public Class NoteFieldDescriptor
        Public ReadOnly Property Name As String
        Friend ReadOnly Key As Func(Of Note, Object)

        Friend Sub New(ByVal name As String, ByVal key As Func(Of Note, Object))
            Me.Name = name
            Me.Key = key
        End Sub
    End Class

    Public Class NoteSortCriteria
        Public ReadOnly Property FieldDescriptor As NoteFieldDescriptor
        Public ReadOnly Property SortDirection As ListSortDirection

        Public Sub New(ByVal fieldDescriptor As NoteFieldDescriptor, ByVal sortDirection As ListSortDirection)
            Me.FieldDescriptor = fieldDescriptor
            Me.SortDirection = sortDirection
        End Sub
    End Class

    Public Class NoteManager
        Friend ReadOnly All As New List(Of Note)

        ''' <summary>The note field of this name; ArgumentException for an unknown one.</summary>
        Public Function GetFieldDescriptor(ByVal name As String) As NoteFieldDescriptor
            If String.Equals(name, "DISPLAYDATE", StringComparison.OrdinalIgnoreCase) Then
                Return New NoteFieldDescriptor("DISPLAYDATE", Function(n) n.DisplayDate)
            End If
            Throw New ArgumentException("No note field named '" & name & "'.", "name")
        End Function

        ''' <summary>The contact's notes, sorted by the criteria in turn (file order without criteria).</summary>
        Public Function GetNotes(ByVal sortCriteria() As NoteSortCriteria, ByVal contact As Contact) As NoteList
            Dim crit As NoteSortCriteria() = If(sortCriteria, New NoteSortCriteria() {})
            Return New NoteList(Sorting.SortItems(All.Where(Function(n) n.Contact Is contact),
                crit.Select(Function(c) c.FieldDescriptor.Key), crit.Select(Function(c) c.SortDirection)))
        End Function
    End Class

End Namespace

Namespace Act.Framework.Histories

    Public Class HistoryType
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class History
        Friend Contact As Contact
        Public ReadOnly Property StartTime As Date
        Public ReadOnly Property HistoryType As HistoryType
        ''' <summary>Plain text, or RTF starting with "{\".</summary>
        Public ReadOnly Property RegardingAndDetails As String
        ''' <summary>Full path of the attached file, or Nothing.</summary>
        Public ReadOnly Property AttachmentFileName As String

        Friend Sub New(ByVal contact As Contact, ByVal startTime As Date, ByVal type As HistoryType, ByVal text As String, ByVal attachmentFileName As String)
            Me.Contact = contact
            Me.StartTime = startTime
            Me.HistoryType = type
            Me.RegardingAndDetails = text
            Me.AttachmentFileName = attachmentFileName
        End Sub

        Public ReadOnly Property HasAttachment() As Boolean
            Get
                Return Not String.IsNullOrEmpty(AttachmentFileName)
            End Get
        End Property
    End Class

    Public Class HistoryList
        Inherits ReadOnlyCollection(Of History)

        Friend Sub New(ByVal items As IList(Of History))
            MyBase.New(items)
        End Sub
    End Class

    ''' <summary>A history field to sort by; the only one is STARTTIME.</summary>
    Public Class HistoryFieldDescriptor
        Public ReadOnly Property Name As String
        Friend ReadOnly Key As Func(Of History, Object)

        Friend Sub New(ByVal name As String, ByVal key As Func(Of History, Object))
            Me.Name = name
            Me.Key = key
        End Sub
    End Class

    Public Class HistorySortCriteria
        Public ReadOnly Property FieldDescriptor As HistoryFieldDescriptor
        Public ReadOnly Property SortDirection As ListSortDirection

        Public Sub New(ByVal fieldDescriptor As HistoryFieldDescriptor, ByVal sortDirection As ListSortDirection)
            Me.FieldDescriptor = fieldDescriptor
            Me.SortDirection = sortDirection
        End Sub
    End Class

    Public Class HistoryManager
        Friend ReadOnly All As New List(Of History)

        ''' <summary>The history field of this name; ArgumentException for an unknown one.</summary>
        Public Function GetFieldDescriptor(ByVal name As String) As HistoryFieldDescriptor
            If String.Equals(name, "STARTTIME", StringComparison.OrdinalIgnoreCase) Then
                Return New HistoryFieldDescriptor("STARTTIME", Function(h) h.StartTime)
            End If
            Throw New ArgumentException("No history field named '" & name & "'.", "name")
        End Function

        ''' <summary>The contact's histories, sorted by the criteria in turn (file order without criteria).</summary>
        Public Function GetHistories(ByVal sortCriteria() As HistorySortCriteria, ByVal contact As Contact) As HistoryList
            Dim crit As HistorySortCriteria() = If(sortCriteria, New HistorySortCriteria() {})
            Return New HistoryList(Sorting.SortItems(All.Where(Function(h) h.Contact Is contact),
                crit.Select(Function(c) c.FieldDescriptor.Key), crit.Select(Function(c) c.SortDirection)))
        End Function
    End Class

End Namespace

Namespace Act.Framework.ActivityResources

    ''' <summary>A room or piece of equipment booked for an activity.</summary>
    Public Class ActivityResource
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

End Namespace

Namespace Act.Framework.Activities

    Public Class ActivityType
        Public ReadOnly Property ActivityTypeGuid As Guid
        Public ReadOnly Property Name As String
        ''' <summary>True for to-do types: their activities have ActivityContacts flag 0, others 1.</summary>
        Friend ReadOnly IsToDo As Boolean

        Friend Sub New(ByVal id As Guid, ByVal name As String, ByVal isToDo As Boolean)
            ActivityTypeGuid = id
            Me.Name = name
            Me.IsToDo = isToDo
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>A contact or user an activity is scheduled with. Key is the contact's (or user's) ID.</summary>
    Public Class ActivityContact
        Public ReadOnly Property Key As Guid
        Public ReadOnly Property DisplayName As String
        Public ReadOnly Property CompanyName As String
        Public ReadOnly Property ContactType As ContactType

        Friend Sub New(ByVal key As Guid, ByVal displayName As String, ByVal companyName As String, ByVal type As ContactType)
            Me.Key = key
            Me.DisplayName = displayName
            Me.CompanyName = companyName
            ContactType = type
        End Sub
    End Class

    Public Class Activity
        Public ReadOnly Property ActivityId As Guid
        Public ReadOnly Property Type As ActivityType
        Public ReadOnly Property StartTime As Date
        Public ReadOnly Property EndTime As Date
        ''' <summary>Display name of the user the activity is scheduled for.</summary>
        Public ReadOnly Property ScheduledFor As String
        ''' <summary>0 high, 1 medium, 2 low.</summary>
        Public ReadOnly Property PriorityId As Integer
        Public ReadOnly Property IsCleared As Boolean
        Public ReadOnly Property Regarding As String
        Public ReadOnly Property Details As String
        Public ReadOnly Property Location As String
        Public ReadOnly Property ActivityContacts As ActivityContact()
        Public ReadOnly Property Resources As Global.Act.Framework.ActivityResources.ActivityResource()
        ''' <summary>The attached file, or Nothing.</summary>
        Public ReadOnly Property Attachment As Global.Act.Framework.Attachments.Attachment

        Friend Sub New(ByVal id As Guid, ByVal type As ActivityType, ByVal startTime As Date, ByVal endTime As Date,
                       ByVal scheduledFor As String, ByVal priorityId As Integer, ByVal isCleared As Boolean,
                       ByVal regarding As String, ByVal details As String, ByVal location As String,
                       ByVal contacts As IEnumerable(Of ActivityContact),
                       ByVal resources As IEnumerable(Of Global.Act.Framework.ActivityResources.ActivityResource),
                       ByVal attachment As Global.Act.Framework.Attachments.Attachment)
            ActivityId = id
            Me.Type = type
            Me.StartTime = startTime
            Me.EndTime = endTime
            Me.ScheduledFor = scheduledFor
            Me.PriorityId = priorityId
            Me.IsCleared = isCleared
            Me.Regarding = regarding
            Me.Details = details
            Me.Location = location
            ActivityContacts = contacts.ToArray()
            Me.Resources = resources.ToArray()
            Me.Attachment = attachment
        End Sub

        Public ReadOnly Property TypeName() As String
            Get
                Return Type.Name
            End Get
        End Property

        ''' <summary>Start of this occurrence (activities here do not recur, so StartTime).</summary>
        Public ReadOnly Property PreEditOccurTime() As Date
            Get
                Return StartTime
            End Get
        End Property

        ''' <summary>End of this occurrence (EndTime).</summary>
        Public ReadOnly Property PreEditOccurEndTime() As Date
            Get
                Return EndTime
            End Get
        End Property
    End Class

    Public Class ActivityList
        Inherits ReadOnlyCollection(Of Activity)

        Friend Sub New(ByVal items As IList(Of Activity))
            MyBase.New(items)
        End Sub
    End Class

    Public Enum ActivityField
        ActivityContacts
        RegardingAndDetails
    End Enum

    ''' <summary>
    ''' An activity field to sort or filter by. RegardingAndDetails is the text "Regarding Details";
    ''' ActivityContacts is a flag byte: 0 for activities of a to-do type, 1 for all others.
    ''' </summary>
    Public Class ActivityFieldDescriptor
        Public ReadOnly Property Field As ActivityField

        Public Sub New(ByVal field As ActivityField)
            Me.Field = field
        End Sub

        Friend Function ValueOf(ByVal a As Activity) As Object
            Select Case Field
                Case ActivityField.ActivityContacts
                    Return CByte(If(a.Type.IsToDo, 0, 1))
                Case Else
                    Return a.Regarding & " " & a.Details
            End Select
        End Function
    End Class

    Public Class ActivitySortCriteria
        Public ReadOnly Property FieldDescriptor As ActivityFieldDescriptor
        Public ReadOnly Property SortDirection As ListSortDirection

        Public Sub New(ByVal fieldDescriptor As ActivityFieldDescriptor, ByVal sortDirection As ListSortDirection)
            Me.FieldDescriptor = fieldDescriptor
            Me.SortDirection = sortDirection
        End Sub
    End Class

    ''' <summary>Keeps the activities whose value of the field is one of the given bytes.</summary>
    Public Class ActivityInFilterCriteria
        Public ReadOnly Property FieldDescriptor As ActivityFieldDescriptor
        Public ReadOnly Property Values As Byte()

        Public Sub New(ByVal fieldDescriptor As ActivityFieldDescriptor, ByVal values As Byte())
            Me.FieldDescriptor = fieldDescriptor
            Me.Values = values
        End Sub

        Friend Function Matches(ByVal a As Activity) As Boolean
            Dim v As Object = FieldDescriptor.ValueOf(a)
            If Not TypeOf v Is Byte Then Throw New NotSupportedException("Field " & FieldDescriptor.Field.ToString & " cannot be filtered by byte values.")
            Return Values IsNot Nothing AndAlso Values.Contains(CByte(v))
        End Function
    End Class

    Public Class ActivityManager
        Friend ReadOnly All As New List(Of Activity)
        Friend ReadOnly Types As New List(Of ActivityType)

        ''' <summary>The activity types of the database, in the order of the data file.</summary>
        Public Function GetActivityTypes() As ActivityType()
            Return Types.ToArray()
        End Function

        ''' <summary>
        ''' The activities scheduled with the contact whose start lies between startDate and endDate
        ''' (both included), kept by every filter, sorted by the criteria (by start without one).
        ''' </summary>
        Public Function GetActivitiesForContact(ByVal sortCriteria As ActivitySortCriteria, ByVal filterCriteria() As ActivityInFilterCriteria,
                                                ByVal contact As Contact, ByVal startDate As Date, ByVal endDate As Date) As ActivityList
            Dim hits As IEnumerable(Of Activity) = All.Where(Function(a) contact IsNot Nothing _
                AndAlso a.StartTime >= startDate AndAlso a.StartTime <= endDate _
                AndAlso a.ActivityContacts.Any(Function(ac) ac.ContactType = ContactType.Contact AndAlso ac.Key = contact.ID) _
                AndAlso (filterCriteria Is Nothing OrElse filterCriteria.All(Function(f) f Is Nothing OrElse f.Matches(a))))
            If sortCriteria Is Nothing Then
                Return New ActivityList(Sorting.SortItems(Of Activity)(hits, {Function(a As Activity) CObj(a.StartTime)}, {ListSortDirection.Ascending}))
            End If
            Return New ActivityList(Sorting.SortItems(Of Activity)(hits, {Function(a As Activity) sortCriteria.FieldDescriptor.ValueOf(a)}, {sortCriteria.SortDirection}))
        End Function
    End Class

End Namespace
