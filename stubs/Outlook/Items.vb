' Stand-in for the desktop mail program's interop library: contact, appointment, task and mail
' items with their links, attachments and recurrence. Simple public read/write properties
' (String, Date, Boolean, Integer, enums) are saved to and read from the mailbox file by
' reflection, so adding a property here is enough to persist it.
Imports System.Globalization
Imports System.Reflection
Imports System.Xml
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Outlook

    ''' <summary>What all items share. Strings that were never set read as "".</summary>
    Public MustInherit Class ItemBase
        Friend Folder As MAPIFolder
        ' Saved state written to the file; Nothing until the first Save.
        Friend Snapshot As XElement
        ''' <summary>
        ''' A new id is assigned as soon as the item is constructed, so an item that was never saved
        ''' already has one; in Outlook, EntryID stays empty until the item is first saved to its
        ''' store.
        ''' </summary>
        Private _entryId As String = Mailbox.NewId()
        Private _deleted As Boolean

        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public Property Categories As String = ""
        Public Property Importance As OlImportance = OlImportance.olImportanceNormal

        Friend ReadOnly Kind As OlItemType

        Friend Sub New(kind As OlItemType)
            Me.Kind = kind
        End Sub

        ''' <summary>Unique, given when the item is made, kept in the mailbox file.</summary>
        Public ReadOnly Property EntryID As String
            Get
                Return _entryId
            End Get
        End Property

        Public ReadOnly Property Links As Links = New Links(Me)
        Public ReadOnly Property Attachments As New Attachments()

        Public ReadOnly Property Parent As MAPIFolder
            Get
                Return Folder
            End Get
        End Property

        ''' <summary>Appends a new item to its folder, stores the current values, writes the file.</summary>
        Public Sub Save()
            If _deleted Then Throw New System.Runtime.InteropServices.COMException("The item has been deleted.")
            If Not Folder.Items.List.Contains(Me) Then Folder.Items.List.Add(Me)
            Snapshot = ToXml()
            Folder.Box.Write()
        End Sub

        ''' <summary>Removes the item from its folder (later items move down one index), writes the file.</summary>
        Public Sub Delete()
            If _deleted Then Throw New System.Runtime.InteropServices.COMException("The item has been deleted.")
            _deleted = True
            ' The item is simply dropped from its folder's list and the file rewritten; Outlook's
            ' Delete instead moves an item to the Deleted Items folder, and only deleting it there
            ' removes it for good.
            If Folder.Items.List.Remove(Me) Then Folder.Box.Write()
        End Sub

        Friend Shared Function Create(kind As OlItemType) As ItemBase
            Select Case kind
                Case OlItemType.olContactItem : Return New ContactItem()
                Case OlItemType.olAppointmentItem : Return New AppointmentItem()
                Case OlItemType.olTaskItem : Return New TaskItem()
                Case Else : Return New MailItem()
            End Select
        End Function

        ' ---- mailbox file ----

        Friend Function ToXml() As XElement
            Dim el As New XElement(Mailbox.KindName(Kind), New XAttribute("EntryID", _entryId))
            WriteProperties(Me, el)
            For Each l As Link In Links.List
                el.Add(New XElement("Link", New XAttribute("EntryID", l.TargetId), New XAttribute("Name", l.Name)))
            Next
            For Each a As Attachment In Attachments.List
                el.Add(New XElement("Attachment", New XAttribute("Source", a.PathName), New XAttribute("DisplayName", a.DisplayName)))
            Next
            WriteExtra(el)
            Return el
        End Function

        Friend Sub ReadXml(el As XElement)
            _entryId = If(CStr(el.Attribute("EntryID")), _entryId)
            For Each c In el.Elements()
                Select Case c.Name.LocalName
                    Case "Link"
                        Links.List.Add(New Link(Me, Nothing, CStr(c.Attribute("EntryID")), If(CStr(c.Attribute("Name")), "")))
                    Case "Attachment"
                        Dim src As String = If(CStr(c.Attribute("Source")), "")
                        Attachments.List.Add(New Attachment(src, If(CStr(c.Attribute("DisplayName")), IO.Path.GetFileName(src))))
                    Case Else
                        If Not ReadExtra(c) Then ReadProperty(Me, c)
                End Select
            Next
        End Sub

        Protected Overridable Sub WriteExtra(el As XElement)
        End Sub

        Protected Overridable Function ReadExtra(c As XElement) As Boolean
            Return False
        End Function

        Private Shared ReadOnly Defaults As New Dictionary(Of Type, Object)

        Private Shared Function IsSimple(p As PropertyInfo) As Boolean
            Dim t As Type = p.PropertyType
            Return p.CanRead AndAlso p.GetSetMethod() IsNot Nothing AndAlso p.GetIndexParameters().Length = 0 AndAlso
                (t Is GetType(String) OrElse t Is GetType(Date) OrElse t Is GetType(Boolean) OrElse t Is GetType(Integer) OrElse t.IsEnum)
        End Function

        ''' <summary>One child element per simple property whose value differs from a new object's.</summary>
        Friend Shared Sub WriteProperties(obj As Object, el As XElement)
            Dim t As Type = obj.GetType()
            Dim fresh As Object = Nothing
            SyncLock Defaults
                If Not Defaults.TryGetValue(t, fresh) Then
                    fresh = Activator.CreateInstance(t, True)
                    Defaults(t) = fresh
                End If
            End SyncLock
            For Each p As PropertyInfo In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If Not IsSimple(p) Then Continue For
                Dim v As Object = p.GetValue(obj, Nothing)
                If v Is Nothing OrElse v.Equals(p.GetValue(fresh, Nothing)) Then Continue For
                Dim text As String
                If TypeOf v Is Date Then
                    text = XmlConvert.ToString(CDate(v), XmlDateTimeSerializationMode.Unspecified)
                ElseIf TypeOf v Is Boolean Then
                    text = XmlConvert.ToString(CBool(v))
                Else
                    text = Convert.ToString(v, CultureInfo.InvariantCulture)
                End If
                el.Add(New XElement(p.Name, text))
            Next
        End Sub

        ''' <summary>Sets the simple property named like the element; unknown names are an error.</summary>
        Friend Shared Sub ReadProperty(obj As Object, c As XElement)
            Dim p As PropertyInfo = obj.GetType().GetProperty(c.Name.LocalName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            If p Is Nothing OrElse Not IsSimple(p) Then
                Throw New FormatException("Mailbox file: <" & c.Name.LocalName & "> is not a property of " & obj.GetType().Name & ".")
            End If
            Dim t As Type = p.PropertyType, s As String = c.Value
            Dim v As Object
            If t Is GetType(String) Then
                v = s
            ElseIf t Is GetType(Date) Then
                v = XmlConvert.ToDateTime(s.Trim(), XmlDateTimeSerializationMode.Unspecified)
            ElseIf t Is GetType(Boolean) Then
                v = XmlConvert.ToBoolean(s.Trim().ToLowerInvariant())
            ElseIf t.IsEnum Then
                v = [Enum].Parse(t, s.Trim(), True)
            Else
                v = Convert.ChangeType(s.Trim(), t, CultureInfo.InvariantCulture)
            End If
            p.SetValue(obj, v, Nothing)
        End Sub
    End Class

    Public Class ContactItem
        Inherits ItemBase

        Public Sub New()
            MyBase.New(OlItemType.olContactItem)
        End Sub

        Public Property OrganizationalIDNumber As String = ""
        Public Property FullName As String = ""
        Public Property FirstName As String = ""
        Public Property MiddleName As String = ""
        Public Property LastName As String = ""
        Public Property Title As String = ""
        Public Property Suffix As String = ""
        Public Property NickName As String = ""
        Public Property Gender As OlGender = OlGender.olUnspecified
        Public Property Birthday As Date = #1/1/4501#
        Public Property Anniversary As Date = #1/1/4501#
        Public Property Spouse As String = ""
        Public Property Children As String = ""
        Public Property Hobby As String = ""
        Public Property Language As String = ""
        Public Property Profession As String = ""
        Public Property ReferredBy As String = ""
        Public Property CompanyName As String = ""
        Public Property Department As String = ""
        Public Property JobTitle As String = ""
        Public Property OfficeLocation As String = ""
        Public Property ManagerName As String = ""
        Public Property AssistantName As String = ""
        Public Property Account As String = ""
        Public Property CustomerID As String = ""
        Public Property GovernmentIDNumber As String = ""
        Public Property BillingInformation As String = ""
        Public Property Mileage As String = ""
        Public Property ComputerNetworkName As String = ""
        Public Property BusinessAddress As String = ""
        Public Property BusinessAddressStreet As String = ""
        Public Property BusinessAddressPostOfficeBox As String = ""
        Public Property BusinessAddressPostalCode As String = ""
        Public Property BusinessAddressCity As String = ""
        Public Property BusinessAddressState As String = ""
        Public Property BusinessAddressCountry As String = ""
        Public Property HomeAddress As String = ""
        Public Property HomeAddressStreet As String = ""
        Public Property HomeAddressPostOfficeBox As String = ""
        Public Property HomeAddressPostalCode As String = ""
        Public Property HomeAddressCity As String = ""
        Public Property HomeAddressState As String = ""
        Public Property HomeAddressCountry As String = ""
        Public Property MailingAddress As String = ""
        Public Property MailingAddressStreet As String = ""
        Public Property MailingAddressPostOfficeBox As String = ""
        Public Property MailingAddressPostalCode As String = ""
        Public Property MailingAddressCity As String = ""
        Public Property MailingAddressState As String = ""
        Public Property MailingAddressCountry As String = ""
        Public Property OtherAddress As String = ""
        Public Property OtherAddressStreet As String = ""
        Public Property OtherAddressPostOfficeBox As String = ""
        Public Property OtherAddressPostalCode As String = ""
        Public Property OtherAddressCity As String = ""
        Public Property OtherAddressState As String = ""
        Public Property OtherAddressCountry As String = ""
        Public Property PrimaryTelephoneNumber As String = ""
        Public Property BusinessTelephoneNumber As String = ""
        Public Property Business2TelephoneNumber As String = ""
        Public Property CompanyMainTelephoneNumber As String = ""
        Public Property AssistantTelephoneNumber As String = ""
        Public Property CallbackTelephoneNumber As String = ""
        Public Property CarTelephoneNumber As String = ""
        Public Property HomeTelephoneNumber As String = ""
        Public Property Home2TelephoneNumber As String = ""
        Public Property MobileTelephoneNumber As String = ""
        Public Property OtherTelephoneNumber As String = ""
        Public Property RadioTelephoneNumber As String = ""
        Public Property PagerNumber As String = ""
        Public Property ISDNNumber As String = ""
        Public Property TelexNumber As String = ""
        Public Property TTYTDDTelephoneNumber As String = ""
        Public Property BusinessFaxNumber As String = ""
        Public Property HomeFaxNumber As String = ""
        Public Property OtherFaxNumber As String = ""
        Public Property Email1Address As String = ""
        Public Property Email2Address As String = ""
        Public Property Email3Address As String = ""
        Public Property IMAddress As String = ""
        Public Property InternetFreeBusyAddress As String = ""
        Public Property BusinessHomePage As String = ""
        Public Property PersonalHomePage As String = ""
        Public Property WebPage As String = ""
        Public Property FTPSite As String = ""
        Public Property User1 As String = ""
        Public Property User2 As String = ""
        Public Property User3 As String = ""
        Public Property User4 As String = ""
        Public Property Journal As Boolean
        Public Property NoAging As Boolean
        Public Property UnRead As Boolean
    End Class

    Public Class AppointmentItem
        Inherits ItemBase
        Private _start As Date = #1/1/4501#
        Private _pattern As RecurrencePattern

        Public Sub New()
            MyBase.New(OlItemType.olAppointmentItem)
        End Sub

        ''' <summary>Moving the start moves the end along (the duration stays); an unset or
        ''' earlier end becomes the start.</summary>
        Public Property Start As Date
            Get
                Return _start
            End Get
            Set(value As Date)
                Dim keep As Boolean = _start <> #1/1/4501# AndAlso [End] <> #1/1/4501# AndAlso [End] >= _start
                Dim span As TimeSpan = If(keep, [End] - _start, TimeSpan.Zero)
                _start = value
                If keep OrElse [End] = #1/1/4501# OrElse [End] < value Then [End] = value + span
            End Set
        End Property

        Public Property [End] As Date = #1/1/4501#
        Public Property Location As String = ""
        Public Property Resources As String = ""
        Public Property AllDayEvent As Boolean
        Public Property ReminderSet As Boolean

        ''' <summary>True once GetRecurrencePattern was called.</summary>
        Public ReadOnly Property IsRecurring As Boolean
            Get
                Return _pattern IsNot Nothing
            End Get
        End Property

        ''' <summary>The item's recurrence (made on first call; kept with the item).</summary>
        Public Function GetRecurrencePattern() As RecurrencePattern
            If _pattern Is Nothing Then _pattern = New RecurrencePattern() With {.PatternStartDate = _start}
            Return _pattern
        End Function

        Protected Overrides Sub WriteExtra(el As XElement)
            If _pattern Is Nothing Then Return
            Dim r As New XElement("Recurrence")
            WriteProperties(_pattern, r)
            el.Add(r)
        End Sub

        Protected Overrides Function ReadExtra(c As XElement) As Boolean
            If c.Name.LocalName <> "Recurrence" Then Return False
            _pattern = New RecurrencePattern()
            For Each p In c.Elements()
                ReadProperty(_pattern, p)
            Next
            Return True
        End Function
    End Class

    Public Class TaskItem
        Inherits ItemBase

        Public Sub New()
            MyBase.New(OlItemType.olTaskItem)
        End Sub

        Public Property StartDate As Date = #1/1/4501#
        Public Property DueDate As Date = #1/1/4501#
        Public Property ReminderSet As Boolean
    End Class

    ''' <summary>Any other item (mail folders).</summary>
    Public Class MailItem
        Inherits ItemBase

        Public Sub New()
            MyBase.New(OlItemType.olMailItem)
        End Sub

        Public Property UnRead As Boolean
    End Class

    Public Class RecurrencePattern
        Friend Sub New()
        End Sub

        Public Property RecurrenceType As OlRecurrenceType = OlRecurrenceType.olRecursWeekly
        Public Property PatternStartDate As Date = #1/1/4501#
        Public Property NoEndDate As Boolean
    End Class

End Namespace
