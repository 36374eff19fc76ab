' Stand-in for the CRM program's framework: the open database with its users, contact fields,
' contacts, phone numbers and groups. Notes, histories and activities are in Records.vb; the
' data is loaded by DataFile.vb.

Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Act.Framework

    ''' <summary>The open database. Everything is held in memory; nothing is written back.</summary>
    Public Class ActFramework
        Public ReadOnly Property Contacts As Global.Act.Framework.Contacts.ContactManager
        Public ReadOnly Property Notes As New Global.Act.Framework.Notes.NoteManager
        Public ReadOnly Property Histories As New Global.Act.Framework.Histories.HistoryManager
        Public ReadOnly Property Activities As New Global.Act.Framework.Activities.ActivityManager
        Public ReadOnly Property Groups As New Global.Act.Framework.Groups.GroupManager
        Public ReadOnly Property Users As New Global.Act.Framework.Users.UserManager
        Public ReadOnly Property PhoneManager As Global.Act.Framework.Phones.PhoneManager

        Friend Sub New(ByVal fields As IEnumerable(Of Global.Act.Framework.Contacts.ContactFieldDescriptor))
            Contacts = New Global.Act.Framework.Contacts.ContactManager(fields)
            PhoneManager = New Global.Act.Framework.Phones.PhoneManager(Contacts)
        End Sub

        ''' <summary>The user logged on to the database.</summary>
        Public ReadOnly Property CurrentUser() As Global.Act.Framework.Users.User
            Get
                Return Users.Current
            End Get
        End Property
    End Class

    ''' <summary>Sorting shared by the queries: stable, by each key in turn, strings without regard to case.</summary>
    Friend Module Sorting
        Private Class ValueComparer
            Implements IComparer(Of Object)
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer(Of Object).Compare
                If x Is Nothing OrElse y Is Nothing Then Return If(x Is Nothing, 0, 1) - If(y Is Nothing, 0, 1)
                If TypeOf x Is String AndAlso TypeOf y Is String Then
                    Return String.Compare(CStr(x), CStr(y), StringComparison.CurrentCultureIgnoreCase)
                End If
                Return Comparer.Default.Compare(x, y)
            End Function
        End Class

        Private ReadOnly Values As New ValueComparer

        Friend Function SortItems(Of T)(ByVal items As IEnumerable(Of T), ByVal keys As IEnumerable(Of Func(Of T, Object)), ByVal directions As IEnumerable(Of ListSortDirection)) As List(Of T)
            Dim ordered As IOrderedEnumerable(Of T) = Nothing
            Dim dirs As List(Of ListSortDirection) = directions.ToList()
            Dim i As Integer = 0
            For Each key As Func(Of T, Object) In keys
                Dim descending As Boolean = dirs(i) = ListSortDirection.Descending
                If ordered Is Nothing Then
                    ordered = If(descending, items.OrderByDescending(key, Values), items.OrderBy(key, Values))
                Else
                    ordered = If(descending, ordered.ThenByDescending(key, Values), ordered.ThenBy(key, Values))
                End If
                i += 1
            Next
            Return If(ordered Is Nothing, items.ToList(), ordered.ToList())
        End Function
    End Module

End Namespace

Namespace Act.Framework.Database

    ''' <summary>The data type of a field.</summary>
    Public Enum FieldDataType
        Character10
        Character20
        Character50
        Character255
        Memo
        Number
        [Date]
        AnnualDate
        Email
        Phone
        URL
        Bit
    End Enum

End Namespace

Namespace Act.Framework.MutableEntities

    ''' <summary>A field of an entity: Name is TableName.ColumnName, e.g. TBL_CONTACT.FULLNAME.</summary>
    Public Class MutableEntityFieldDescriptor
        Public ReadOnly Property TableName As String
        Public ReadOnly Property ColumnName As String
        Public ReadOnly Property DisplayName As String
        Public ReadOnly Property ACTFieldType As Global.Act.Framework.Database.FieldDataType

        Friend Sub New(ByVal tableName As String, ByVal columnName As String, ByVal displayName As String, ByVal type As Global.Act.Framework.Database.FieldDataType)
            Me.TableName = tableName
            Me.ColumnName = columnName
            Me.DisplayName = displayName
            ACTFieldType = type
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return TableName & "." & ColumnName
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

End Namespace

Namespace Act.Framework.Users

    Public Class User
        Public ReadOnly Property ID As Guid
        Public ReadOnly Property DisplayName As String

        Friend Sub New(ByVal id As Guid, ByVal displayName As String)
            Me.ID = id
            Me.DisplayName = displayName
        End Sub

        Public Overrides Function ToString() As String
            Return DisplayName
        End Function
    End Class

    Public Class UserManager
        Friend ReadOnly All As New List(Of User)
        Friend Current As User

        ''' <summary>All users of the database.</summary>
        Public ReadOnly Property Users() As User()
            Get
                Return All.ToArray()
            End Get
        End Property

        ''' <summary>The user with this display name or ID text, or Nothing.</summary>
        Friend Function Find(ByVal nameOrId As String, ByVal id As Guid) As User
            Return All.FirstOrDefault(Function(u) u.ID = id OrElse String.Equals(u.DisplayName, nameOrId, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

End Namespace

Namespace Act.Framework.Contacts

    Public Enum ContactType
        Contact
        User
    End Enum

    Public Class ContactFieldDescriptor
        Inherits Global.Act.Framework.MutableEntities.MutableEntityFieldDescriptor

        Friend Sub New(ByVal tableName As String, ByVal columnName As String, ByVal displayName As String, ByVal type As Global.Act.Framework.Database.FieldDataType)
            MyBase.New(tableName, columnName, displayName, type)
        End Sub
    End Class

    Public Class Contact
        Private ReadOnly _manager As ContactManager
        Friend ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Phones As New Dictionary(Of String, Global.Act.Framework.Phones.PhoneNumber)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property ID As Guid

        Friend Sub New(ByVal manager As ContactManager, ByVal id As Guid)
            _manager = manager
            Me.ID = id
        End Sub

        ''' <summary>The contact's name (field TBL_CONTACT.FULLNAME).</summary>
        Public ReadOnly Property FullName() As String
            Get
                Dim v As Object = Nothing
                Values.TryGetValue("TBL_CONTACT.FULLNAME", v)
                Return CStr(v)
            End Get
        End Property

        ''' <summary>
        ''' The value of a field, by field name (TABLE.COLUMN) or display name: a String, Date or
        ''' Boolean after the field's type, the formatted number for a phone field, Nothing when
        ''' empty. An unknown field throws ArgumentException.
        ''' </summary>
        Public ReadOnly Property Fields(ByVal fieldName As String, ByVal rawValue As Boolean) As Object
            Get
                Dim fd As ContactFieldDescriptor = _manager.FindField(fieldName)
                If fd Is Nothing Then Throw New ArgumentException("No contact field named '" & fieldName & "'.", "fieldName")
                If fd.ACTFieldType = Global.Act.Framework.Database.FieldDataType.Phone Then
                    Dim p As Global.Act.Framework.Phones.PhoneNumber = Nothing
                    If Phones.TryGetValue(fd.Name, p) Then Return p.FormattedNumber
                    Return Nothing
                End If
                Dim v As Object = Nothing
                Values.TryGetValue(fd.Name, v)
                Return v
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return FullName
        End Function
    End Class

    Public Class ContactList
        Inherits ReadOnlyCollection(Of Contact)

        Friend Sub New(ByVal items As IEnumerable(Of Contact))
            MyBase.New(items.ToList())
        End Sub
    End Class

    Public Class ContactManager
        Private ReadOnly _fields As List(Of ContactFieldDescriptor)
        Friend ReadOnly All As New List(Of Contact)

        Friend Sub New(ByVal fields As IEnumerable(Of ContactFieldDescriptor))
            _fields = fields.ToList()
        End Sub

        Public Function GetContactFieldDescriptors() As ContactFieldDescriptor()
            Return _fields.ToArray()
        End Function

        ''' <summary>All contacts, in the order of the data file.</summary>
        Public Function GetContacts(ByVal sortCriteria As Object) As ContactList
            ' The sortCriteria argument is ignored in this stub, so the list keeps the order of
            ' All. The real framework orders the returned list by the sort criteria passed in.
            Return New ContactList(All)
        End Function

        ''' <summary>A list holding just this contact (empty for Nothing).</summary>
        Public Function GetContactAsContactList(ByVal contact As Contact) As ContactList
            Return New ContactList(If(contact Is Nothing, New Contact() {}, New Contact() {contact}))
        End Function

        ''' <summary>The contact with this ID, or Nothing.</summary>
        Public Function GetContactByID(ByVal id As Guid) As Contact
            Return All.FirstOrDefault(Function(c) c.ID = id)
        End Function

        ''' <summary>A field by name (TABLE.COLUMN), bare column name or display name; Nothing if unknown.</summary>
        Friend Function FindField(ByVal name As String) As ContactFieldDescriptor
            If name Is Nothing Then Return Nothing
            Return If(_fields.FirstOrDefault(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase)),
                   If(_fields.FirstOrDefault(Function(f) String.Equals(f.ColumnName, name, StringComparison.OrdinalIgnoreCase)),
                      _fields.FirstOrDefault(Function(f) String.Equals(f.DisplayName, name, StringComparison.OrdinalIgnoreCase))))
        End Function
    End Class

End Namespace

Namespace Act.Framework.Phones

    ''' <summary>A phone number: country code apart, the number as entered (formatted) and its digits (raw).</summary>
    Public Class PhoneNumber
        Public ReadOnly Property CountryCode As Integer
        Public ReadOnly Property FormattedNumber As String
        Public ReadOnly Property RawNumber As String

        Friend Sub New(ByVal countryCode As Integer, ByVal formattedNumber As String, ByVal rawNumber As String)
            Me.CountryCode = countryCode
            Me.FormattedNumber = formattedNumber
            Me.RawNumber = rawNumber
        End Sub

        Public Overrides Function ToString() As String
            Return FormattedNumber
        End Function
    End Class

    Public Class PhoneNumberFieldDescriptor
        Private ReadOnly _field As Global.Act.Framework.Contacts.ContactFieldDescriptor

        Friend Sub New(ByVal field As Global.Act.Framework.Contacts.ContactFieldDescriptor)
            _field = field
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _field.Name
            End Get
        End Property

        ''' <summary>The contact's number in this field, or Nothing when it has none.</summary>
        Public Function GetValue(ByVal contact As Global.Act.Framework.Contacts.Contact) As PhoneNumber
            Dim p As PhoneNumber = Nothing
            contact.Phones.TryGetValue(_field.Name, p)
            Return p
        End Function
    End Class

    Public Class PhoneManager
        Private ReadOnly _contacts As Global.Act.Framework.Contacts.ContactManager

        Friend Sub New(ByVal contacts As Global.Act.Framework.Contacts.ContactManager)
            _contacts = contacts
        End Sub

        ''' <summary>The phone field of this name; ArgumentException if there is no such phone field.</summary>
        Public Function GetPhoneNumberFieldDescriptor(ByVal fieldName As String) As PhoneNumberFieldDescriptor
            Dim fd As Global.Act.Framework.Contacts.ContactFieldDescriptor = _contacts.FindField(fieldName)
            If fd Is Nothing OrElse fd.ACTFieldType <> Global.Act.Framework.Database.FieldDataType.Phone Then
                Throw New ArgumentException("No phone field named '" & fieldName & "'.", "fieldName")
            End If
            Return New PhoneNumberFieldDescriptor(fd)
        End Function
    End Class

End Namespace

Namespace Act.Framework.Groups

    Public Class Group
        Friend ReadOnly Members As New List(Of Global.Act.Framework.Contacts.Contact)
        Public ReadOnly Property ID As Guid
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal id As Guid, ByVal name As String)
            Me.ID = id
            Me.Name = name
        End Sub

        ''' <summary>The group's members, in the order of the data file.</summary>
        Public Function GetContacts(ByVal sortCriteria As Object) As Global.Act.Framework.Contacts.ContactList
            ' The sortCriteria argument is ignored here as well, so members keep their stored
            ' order. The real framework sorts the group's contacts by the criteria given.
            Return New Global.Act.Framework.Contacts.ContactList(Members)
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class GroupList
        Inherits ReadOnlyCollection(Of Group)

        Friend Sub New(ByVal items As IEnumerable(Of Group))
            MyBase.New(items.ToList())
        End Sub
    End Class

    Public Class GroupManager
        Friend ReadOnly All As New List(Of Group)

        Public Function GetGroups(ByVal sortCriteria As Object) As GroupList
            ' The sortCriteria argument is ignored, and groups come back in the order they were
            ' added to All. The real framework applies the sort criteria passed in.
            Return New GroupList(All)
        End Function

        ''' <summary>The group with this ID, or Nothing.</summary>
        Public Function GetGroupByID(ByVal id As Guid) As Group
            Return All.FirstOrDefault(Function(g) g.ID = id)
        End Function
    End Class

End Namespace

Namespace Act.Framework.Attachments

    ''' <summary>A file attached to a note or an activity: its full path and the name shown for it.</summary>
    Public Class Attachment
        Public ReadOnly Property FileName As String
        Public ReadOnly Property DisplayName As String

        Friend Sub New(ByVal fileName As String, ByVal displayName As String)
            Me.FileName = fileName
            Me.DisplayName = displayName
        End Sub
    End Class

End Namespace
