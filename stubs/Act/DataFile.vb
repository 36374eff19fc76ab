' Stand-in for the CRM program's database: loads the whole database from a plain XML data file
' into memory.
'
' Data file format (UTF-8 XML; every section is optional, elements are read in file order):
'
'   <CrmData Product="CRM stand-in" Version="1.0" CountryCode="49">
'     <Users>
'       <User Id="anna" Name="Anna Admin" Current="true"/>        first user is current if none is marked
'     </Users>
'     <Fields IncludeDefaults="true">                              no <Fields>: the built-in default list
'       <Field Column="NEWSLETTER" Display="Newsletter" Type="Bit" Table="TBL_CONTACT"/>
'     </Fields>                                                    Table defaults to TBL_CONTACT; Type is a
'                                                                  FieldDataType name (Character50, Date, Phone ...)
'     <ActivityTypes>
'       <ActivityType Id="call" Name="Call"/>
'       <ActivityType Id="todo" Name="To-do" ToDo="true"/>        to-do types: ActivityContacts flag 0, others 1
'     </ActivityTypes>
'     <Contacts>
'       <Contact Id="mueller">
'         <FIRSTNAME>Hans</FIRSTNAME>                              element name = column (or TABLE.COLUMN);
'         <BIRTHDATE>1970-05-17</BIRTHDATE>                        Date/AnnualDate as date, Bit as true/false/1/0/yes/no/ja/nein
'         <BUSINESS_PHONE CountryCode="49" Raw="0301234567">(030) 1234567</BUSINESS_PHONE>
'         <Note Date="-3d 09:00" Attachment="offer.pdf" AttachmentName="Offer">text, or RTF "{\rtf1 ...}"</Note>
'         <History Start="-10d 14:00" Type="Call completed" Attachment="minutes.doc">regarding and details</History>
'       </Contact>
'     </Contacts>
'     <Groups>
'       <Group Id="customers" Name="Customers"><Member Contact="mueller"/></Group>
'     </Groups>
'     <Activities>
'       <Activity Id="a1" Type="call" Start="+1d 10:00" End="+1d 10:30" ScheduledFor="anna"
'                 Priority="High" Cleared="false" Regarding="Offer" Location="Office">
'         <Details>text or RTF</Details>
'         <With Contact="mueller"/>  <With User="Bernd Berater"/>
'         <Resource Name="Projector"/>
'         <Attachment File="agenda.pdf" Name="Agenda"/>
'       </Activity>
'     </Activities>
'     <State CurrentContact="mueller" Lookup="mueller, smith"/>   default: first contact, all contacts
'   </CrmData>
'
' Ids: a GUID is taken as it is; any other text stands for the GUID made from an MD5 hash of
' "kind:text" (kind = user, contact, group, activitytype, activity), so IDs stay the same from one
' load to the next. Users are referred to by Id or Name, activity types by Id or Name.
' Phone: the text is the formatted number without country code; CountryCode defaults to the root's
' CountryCode (else 1), Raw to the digits of the text. ScheduledFor defaults to the current user,
' End to Start, Priority to 1 (0/High, 1/Medium, 2/Low). Attachment file names are taken relative
' to the data file's folder.
'
' Dates: absolute "2024-05-17", "2024-05-17 14:30" or "2024-05-17T14:30:00", or relative to the
' time of loading: "today", "now", "+3d", "-2w", each optionally followed by a time of day:
' "+3d 10:00" (three days from today at 10:00), "-1d 16:30:00", "today 08:00", or a bare "10:00"
' (today). Units: d = days, w = weeks; without a time, midnight.

Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.Linq
Imports Act.Framework.Contacts
Imports Act.Framework.Database

Namespace Act.Framework

    Friend Class DataFile
        Friend Framework As ActFramework
        Friend ProductName As String = "CRM stand-in"
        Friend ProductVersion As String = "1.0"
        Friend CurrentContact As Contact
        Friend CurrentLookup As ContactList

        Private ReadOnly _path As String
        Private ReadOnly _now As Date = Date.Now

        ' The default contact fields: column | display name | type.
        Private Shared ReadOnly DefaultFields As String() = {
            "FULLNAME|Contact|Character50", "FIRSTNAME|First Name|Character50", "MIDDLENAME|Middle Name|Character50",
            "LASTNAME|Last Name|Character50", "NAMESUFFIX|Name Suffix|Character10", "SALUTATION|Salutation|Character50",
            "COMPANYNAME|Company|Character50", "JOBTITLE|Title|Character50", "DEPARTMENT|Department|Character50",
            "BUSINESS_LINE1|Address 1|Character50", "BUSINESS_LINE2|Address 2|Character50", "BUSINESS_LINE3|Address 3|Character50",
            "BUSINESS_CITY|City|Character50", "BUSINESS_STATE|State|Character20", "BUSINESS_POSTALCODE|ZIP Code|Character10",
            "BUSINESS_COUNTRYNAME|Country|Character50",
            "HOME_LINE1|Home Address 1|Character50", "HOME_LINE2|Home Address 2|Character50", "HOME_LINE3|Home Address 3|Character50",
            "HOME_CITY|Home City|Character50", "HOME_STATE|Home State|Character20", "HOME_POSTALCODE|Home ZIP Code|Character10",
            "HOME_COUNTRYNAME|Home Country|Character50",
            "BUSINESS_PHONE|Phone|Phone", "HOME_PHONE|Home Phone|Phone", "MOBILE_PHONE|Mobile Phone|Phone",
            "FAX_PHONE|Fax|Phone", "ALTERNATE_PHONE|Alternate Phone|Phone", "PAGER_PHONE|Pager|Phone",
            "BUSINESS_EMAIL|E-mail|Email", "PERSONAL_EMAIL|Personal E-mail|Email", "INSTANTMSGID|Messenger ID|Character50",
            "CONTACTWEBADDRESS|Web Site|URL", "BIRTHDATE|Birth Date|AnnualDate", "LASTMEETING|Last Meeting|Date",
            "CATEGORY|ID/Status|Character50", "REFERREDBY|Referred By|Character50", "SPOUSENAME|Spouse|Character50",
            "USER1|User 1|Character50", "USER2|User 2|Character50", "USER3|User 3|Character50", "USER4|User 4|Character50",
            "NEWSLETTER|Newsletter|Bit", "REMARKS|Remarks|Memo"}

        Private Sub New(ByVal path As String)
            _path = path
        End Sub

        Friend Shared Function Load(ByVal fileName As String) As DataFile
            Dim f As New DataFile(IO.Path.GetFullPath(fileName))
            f.Read(XDocument.Load(f._path, LoadOptions.SetLineInfo Or LoadOptions.SetBaseUri).Root)
            Return f
        End Function

        Private Sub Read(ByVal root As XElement)
            ProductName = Attr(root, "Product", ProductName)
            ProductVersion = Attr(root, "Version", ProductVersion)
            Dim defaultCountry As String = Attr(root, "CountryCode", "1")

            Framework = New ActFramework(ReadFields(root.Element("Fields")))
            Dim users As Users.UserManager = Framework.Users
            Dim contacts As ContactManager = Framework.Contacts
            Dim acts As Activities.ActivityManager = Framework.Activities

            For Each e As XElement In Children(root, "Users", "User")
                Dim u As New Users.User(KeyToGuid("user", Need(e, "Id")), Need(e, "Name"))
                users.All.Add(u)
                If ParseBool(e, Attr(e, "Current", "false")) Then users.Current = u
            Next
            If users.All.Count = 0 Then users.All.Add(New Users.User(KeyToGuid("user", "admin"), "Administrator"))
            If users.Current Is Nothing Then users.Current = users.All(0)

            For Each e As XElement In Children(root, "ActivityTypes", "ActivityType")
                acts.Types.Add(New Activities.ActivityType(KeyToGuid("activitytype", Need(e, "Id")), Need(e, "Name"), ParseBool(e, Attr(e, "ToDo", "false"))))
            Next

            Dim historyTypes As New Dictionary(Of String, Histories.HistoryType)(StringComparer.OrdinalIgnoreCase)
            For Each ce As XElement In Children(root, "Contacts", "Contact")
                Dim c As New Contact(contacts, KeyToGuid("contact", Need(ce, "Id")))
                If contacts.GetContactByID(c.ID) IsNot Nothing Then Fail(ce, "duplicate contact Id")
                contacts.All.Add(c)
                For Each e As XElement In ce.Elements()
                    Select Case e.Name.LocalName
                        Case "Note"
                            Framework.Notes.All.Add(New Notes.Note(c, ParseDate(e, Need(e, "Date")), Text(e), ReadAttachment(e, "Attachment", "AttachmentName")))
                        Case "History"
                            Dim typeName As String = Attr(e, "Type", "")
                            If Not historyTypes.ContainsKey(typeName) Then historyTypes(typeName) = New Histories.HistoryType(typeName)
                            Dim file As String = Attr(e, "Attachment", Nothing)
                            Framework.Histories.All.Add(New Histories.History(c, ParseDate(e, Need(e, "Start")), historyTypes(typeName), Text(e), If(file Is Nothing, Nothing, FullPath(file))))
                        Case Else
                            ReadField(c, e, defaultCountry)
                    End Select
                Next
                If c.FullName Is Nothing Then
                    Dim parts As String() = {"FIRSTNAME", "MIDDLENAME", "LASTNAME"}.Select(Function(n) CStr(If(c.Values.ContainsKey("TBL_CONTACT." & n), c.Values("TBL_CONTACT." & n), Nothing))).Where(Function(s) Not String.IsNullOrEmpty(s)).ToArray()
                    If parts.Length > 0 Then c.Values("TBL_CONTACT.FULLNAME") = String.Join(" ", parts)
                End If
            Next

            For Each ge As XElement In Children(root, "Groups", "Group")
                Dim g As New Groups.Group(KeyToGuid("group", Need(ge, "Id")), Need(ge, "Name"))
                For Each m As XElement In ge.Elements("Member")
                    g.Members.Add(FindContact(m, Need(m, "Contact")))
                Next
                Framework.Groups.All.Add(g)
            Next

            Dim index As Integer = 0
            For Each ae As XElement In Children(root, "Activities", "Activity")
                index += 1
                Dim typeRef As String = Need(ae, "Type")
                Dim typeId As Guid = KeyToGuid("activitytype", typeRef)
                Dim type As Activities.ActivityType = acts.Types.FirstOrDefault(Function(t) t.ActivityTypeGuid = typeId OrElse String.Equals(t.Name, typeRef, StringComparison.OrdinalIgnoreCase))
                If type Is Nothing Then Fail(ae, "unknown activity type '" & typeRef & "'")
                Dim start As Date = ParseDate(ae, Need(ae, "Start"))
                Dim scheduledFor As Users.User = If(ae.Attribute("ScheduledFor") Is Nothing, users.Current, FindUser(ae, Attr(ae, "ScheduledFor", "")))
                Dim withList As New List(Of Activities.ActivityContact)
                For Each we As XElement In ae.Elements("With")
                    If we.Attribute("User") IsNot Nothing Then
                        Dim u As Users.User = FindUser(we, Attr(we, "User", ""))
                        withList.Add(New Activities.ActivityContact(u.ID, u.DisplayName, "", ContactType.User))
                    Else
                        Dim c As Contact = FindContact(we, Need(we, "Contact"))
                        withList.Add(New Activities.ActivityContact(c.ID, c.FullName, CStr(If(c.Values.ContainsKey("TBL_CONTACT.COMPANYNAME"), c.Values("TBL_CONTACT.COMPANYNAME"), "")), ContactType.Contact))
                    End If
                Next
                Dim attachment As Attachments.Attachment = Nothing
                If ae.Element("Attachment") IsNot Nothing Then attachment = ReadAttachment(ae.Element("Attachment"), "File", "Name")
                acts.All.Add(New Activities.Activity(KeyToGuid("activity", Attr(ae, "Id", "#" & index.ToString)), type, start,
                    If(ae.Attribute("End") Is Nothing, start, ParseDate(ae, Attr(ae, "End", ""))),
                    scheduledFor.DisplayName, ParsePriority(ae, Attr(ae, "Priority", "1")), ParseBool(ae, Attr(ae, "Cleared", "false")),
                    Attr(ae, "Regarding", ""), If(ae.Element("Details") Is Nothing, "", Text(ae.Element("Details"))), Attr(ae, "Location", ""),
                    withList, ae.Elements("Resource").Select(Function(r) New ActivityResources.ActivityResource(Need(r, "Name"))), attachment))
            Next

            Dim state As XElement = root.Element("State")
            CurrentContact = contacts.All.FirstOrDefault()
            CurrentLookup = contacts.GetContacts(Nothing)
            If state IsNot Nothing Then
                If state.Attribute("CurrentContact") IsNot Nothing Then CurrentContact = FindContact(state, Attr(state, "CurrentContact", ""))
                If state.Attribute("Lookup") IsNot Nothing Then
                    CurrentLookup = New ContactList(Attr(state, "Lookup", "").Split({","c, " "c, ";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(k) FindContact(state, k)))
                End If
            End If
        End Sub

        Private Function ReadFields(ByVal section As XElement) As List(Of ContactFieldDescriptor)
            Dim list As New List(Of ContactFieldDescriptor)
            If section Is Nothing OrElse ParseBool(section, Attr(section, "IncludeDefaults", "false")) Then
                For Each d As String In DefaultFields
                    Dim p As String() = d.Split("|"c)
                    list.Add(New ContactFieldDescriptor("TBL_CONTACT", p(0), p(1), CType([Enum].Parse(GetType(FieldDataType), p(2)), FieldDataType)))
                Next
            End If
            If section Is Nothing Then Return list
            For Each e As XElement In section.Elements("Field")
                Dim type As FieldDataType
                If Not [Enum].TryParse(Need(e, "Type"), True, type) Then Fail(e, "unknown field type '" & Attr(e, "Type", "") & "'")
                Dim fd As New ContactFieldDescriptor(Attr(e, "Table", "TBL_CONTACT"), Need(e, "Column"), Attr(e, "Display", Need(e, "Column")), type)
                Dim i As Integer = list.FindIndex(Function(x) String.Equals(x.Name, fd.Name, StringComparison.OrdinalIgnoreCase))
                If i < 0 Then list.Add(fd) Else list(i) = fd
            Next
            Return list
        End Function

        Private Sub ReadField(ByVal c As Contact, ByVal e As XElement, ByVal defaultCountry As String)
            Dim fd As ContactFieldDescriptor = Framework.Contacts.FindField(e.Name.LocalName)
            If fd Is Nothing OrElse Not (String.Equals(fd.Name, e.Name.LocalName, StringComparison.OrdinalIgnoreCase) OrElse
                                     String.Equals(fd.ColumnName, e.Name.LocalName, StringComparison.OrdinalIgnoreCase)) Then
                Fail(e, "no contact field '" & e.Name.LocalName & "'")
            End If
            Dim s As String = Text(e)
            If s = "" Then Return
            Select Case fd.ACTFieldType
                Case FieldDataType.Phone
                    Dim code As Integer
                    If Not Integer.TryParse(Attr(e, "CountryCode", defaultCountry).TrimStart("+"c), code) Then Fail(e, "bad CountryCode")
                    c.Phones(fd.Name) = New Phones.PhoneNumber(code, s, Attr(e, "Raw", New String(s.Where(AddressOf Char.IsDigit).ToArray())))
                Case FieldDataType.Date, FieldDataType.AnnualDate
                    c.Values(fd.Name) = ParseDate(e, s)
                Case FieldDataType.Bit
                    c.Values(fd.Name) = ParseBool(e, s)
                Case FieldDataType.Number
                    Dim d As Double
                    If Not Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Fail(e, "bad number '" & s & "'")
                    c.Values(fd.Name) = d
                Case Else
                    c.Values(fd.Name) = s
            End Select
        End Sub

        Private Function ReadAttachment(ByVal e As XElement, ByVal fileAttr As String, ByVal nameAttr As String) As Attachments.Attachment
            Dim file As String = Attr(e, fileAttr, Nothing)
            If String.IsNullOrEmpty(file) Then Return Nothing
            Return New Attachments.Attachment(FullPath(file), Attr(e, nameAttr, Path.GetFileName(file)))
        End Function

        Private Function FullPath(ByVal file As String) As String
            Return Path.GetFullPath(Path.Combine(Path.GetDirectoryName(_path), file))
        End Function

        Private Function FindContact(ByVal e As XElement, ByVal key As String) As Contact
            Dim c As Contact = Framework.Contacts.GetContactByID(KeyToGuid("contact", key))
            If c Is Nothing Then Fail(e, "unknown contact '" & key & "'")
            Return c
        End Function

        Private Function FindUser(ByVal e As XElement, ByVal key As String) As Users.User
            Dim u As Users.User = Framework.Users.Find(key, KeyToGuid("user", key))
            If u Is Nothing Then Fail(e, "unknown user '" & key & "'")
            Return u
        End Function

        ''' <summary>An absolute or relative date (see the top of this file).</summary>
        Private Function ParseDate(ByVal e As XElement, ByVal text As String) As Date
            Dim m As Match = Regex.Match(text.Trim(), "^(?:(today|now)|([+-]\d+)\s*([dw]))?\s*(\d{1,2}:\d{2}(?::\d{2})?)?$", RegexOptions.IgnoreCase)
            If m.Success AndAlso text.Trim() <> "" Then
                If m.Groups(1).Value.ToLowerInvariant() = "now" AndAlso Not m.Groups(4).Success Then Return _now
                Dim d As Date = _now.Date
                If m.Groups(2).Success Then d = d.AddDays(Integer.Parse(m.Groups(2).Value) * If(m.Groups(3).Value.ToLowerInvariant() = "w", 7, 1))
                If m.Groups(4).Success Then d = d.Add(TimeSpan.Parse(m.Groups(4).Value, CultureInfo.InvariantCulture))
                Return d
            End If
            Dim result As Date
            If Not Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, result) Then Fail(e, "bad date '" & text & "'")
            Return result
        End Function

        Private Shared Function ParseBool(ByVal e As XElement, ByVal text As String) As Boolean
            Select Case text.Trim().ToLowerInvariant()
                Case "true", "1", "yes", "ja" : Return True
                Case "false", "0", "no", "nein", "" : Return False
            End Select
            Fail(e, "bad yes/no value '" & text & "'")
            Return False
        End Function

        Private Shared Function ParsePriority(ByVal e As XElement, ByVal text As String) As Integer
            Select Case text.Trim().ToLowerInvariant()
                Case "0", "high" : Return 0
                Case "1", "medium" : Return 1
                Case "2", "low" : Return 2
            End Select
            Fail(e, "bad priority '" & text & "'")
            Return 1
        End Function

        ''' <summary>A GUID as written, or the GUID made from the MD5 hash of "kind:key".</summary>
        Friend Shared Function KeyToGuid(ByVal kind As String, ByVal key As String) As Guid
            Dim g As Guid
            If Guid.TryParse(key, g) Then Return g
            Using md5 As MD5 = MD5.Create()
                Return New Guid(md5.ComputeHash(Encoding.UTF8.GetBytes(kind & ":" & key.Trim())))
            End Using
        End Function

        Private Shared Function Children(ByVal root As XElement, ByVal section As String, ByVal item As String) As IEnumerable(Of XElement)
            Dim s As XElement = root.Element(section)
            Return If(s Is Nothing, Enumerable.Empty(Of XElement)(), s.Elements(item))
        End Function

        Private Shared Function Text(ByVal e As XElement) As String
            Return e.Value.Trim()
        End Function

        Private Shared Function Attr(ByVal e As XElement, ByVal name As String, ByVal defaultValue As String) As String
            Dim a As XAttribute = e.Attribute(name)
            Return If(a Is Nothing, defaultValue, a.Value)
        End Function

        Private Shared Function Need(ByVal e As XElement, ByVal name As String) As String
            Dim v As String = Attr(e, name, Nothing)
            If String.IsNullOrWhiteSpace(v) Then Fail(e, "attribute " & name & " is missing")
            Return v
        End Function

        Private Shared Sub Fail(ByVal e As XElement, ByVal message As String)
            Dim info As IXmlLineInfo = e
            Throw New FormatException(String.Format("{0}({1}): <{2}>: {3}", e.Document.BaseUri, info.LineNumber, e.Name.LocalName, message))
        End Sub
    End Class

End Namespace
