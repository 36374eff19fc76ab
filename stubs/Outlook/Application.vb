' Stand-in for the desktop mail program's interop library: the application object, the MAPI
' namespace and the mailbox that is kept in one XML file.
'
' Mailbox file
' ------------
' Path: environment variable OUTLOOK_MAILBOX if set, else "Mailbox.xml" in the current folder.
' It is read when an Application object is made and written on every item Save and Delete.
' A missing file starts one store "Personal Folders" with the folders Contacts (contact),
' Calendar (appointment), Tasks (task) and Inbox (mail).
'
'   <?xml version="1.0" encoding="utf-8"?>
'   <Mailbox>
'     <Store Name="Personal Folders" StoreID="5F0C..." Kind="Mail">      one per store (root folder)
'       <Folder Name="Contacts" Kind="Contact">                           Kind: Contact, Appointment,
'         <Contact EntryID="9A41...">                                     Task or Mail (or olXxxItem)
'           <FirstName>Ann</FirstName>                                    one element per property
'           <Birthday>1970-05-01T00:00:00</Birthday>                      that differs from a new
'           <Gender>olFemale</Gender>                                     item's value
'         </Contact>
'         <Folder Name="Friends" Kind="Contact" />                        folders nest freely
'       </Folder>
'       <Folder Name="Calendar" Kind="Appointment">
'         <Appointment EntryID="C3D2...">
'           <Subject>Birthday of Ann</Subject>
'           <Start>1970-05-01T00:00:00</Start>
'           <Categories>&lt;Act!&gt;</Categories>
'           <Link EntryID="9A41..." Name="Ann Smith" />                   Links.Add
'           <Attachment Source="/tmp/a.pdf" DisplayName="Offer" />        Attachments.Add
'           <Recurrence>                                                  GetRecurrencePattern
'             <RecurrenceType>olRecursYearly</RecurrenceType>
'             <PatternStartDate>1970-05-01T00:00:00</PatternStartDate>
'             <NoEndDate>true</NoEndDate>
'           </Recurrence>
'         </Appointment>
'       </Folder>
'     </Store>
'   </Mailbox>
'
' Items are elements named after their kind (Contact, Appointment, Task, Mail) and keep their
' order. Dates use the XML form yyyy-MM-ddTHH:mm:ss, booleans true/false, enums their member
' names (numbers are accepted too). Missing EntryIDs / StoreIDs are made up on reading.
'
' All Application objects of one process that use the same file path share one in-memory
' mailbox, like one running mail program. A new Application reloads it only when the file's
' text differs from what this process last read or wrote.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Outlook

    ''' <summary>The mail program. Made by CreateObject("Outlook.Application") or New.</summary>
    <System.Runtime.InteropServices.ComVisible(True)>
    <System.Runtime.InteropServices.ProgId("Outlook.Application")>
    Public Class Application
        Friend ReadOnly Box As Mailbox

        ''' <summary>Opens the shared mailbox. A broken mailbox file is also reported on stderr,
        ''' because CreateObject replaces the error by its own message.</summary>
        Public Sub New()
            Try
                Box = Mailbox.Open()
            Catch ex As Exception
                Console.Error.WriteLine("Mailbox stand-in: " & ex.Message)
                Throw
            End Try
            Box.App = Me
        End Sub

        Friend Sub New(box As Mailbox)
            Me.Box = box
        End Sub

        Public Function GetNamespace(Type As String) As [NameSpace]
            If Not String.Equals(Type, "MAPI", StringComparison.OrdinalIgnoreCase) Then
                Throw New ArgumentException("Only the MAPI namespace exists.", NameOf(Type))
            End If
            Return New [NameSpace](Me)
        End Function
    End Class

    Public Class [NameSpace]
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ''' <summary>The stores; each is the root folder of one store.</summary>
        Public ReadOnly Property Folders As Folders
            Get
                Return _app.Box.Stores
            End Get
        End Property

        ''' <summary>The saved item with this EntryID in the store with this StoreID (any store
        ''' when none is given). Throws when there is none.</summary>
        Public Function GetItemFromID(EntryIDItem As String, Optional EntryIDStore As Object = Nothing) As Object
            Dim store As String = Nothing
            If TypeOf EntryIDStore Is String Then store = CStr(EntryIDStore)
            Dim found As ItemBase = _app.Box.Find(EntryIDItem, store)
            If found Is Nothing Then
                Throw New System.Runtime.InteropServices.COMException("The item with this EntryID could not be found in the store.")
            End If
            Return found
        End Function
    End Class

    ''' <summary>One mailbox file and its folder tree, shared by every Application on that path.</summary>
    Friend Class Mailbox
        Private Shared ReadOnly Boxes As New Dictionary(Of String, Mailbox)(StringComparer.Ordinal)
        Friend ReadOnly FilePath As String
        Friend ReadOnly Stores As New Folders()
        Friend App As Application
        ' Text of the file as last read or written by this process; Nothing when no file was seen.
        Private _knownText As String

        Private Sub New(path As String)
            FilePath = path
        End Sub

        Friend Shared Function Open() As Mailbox
            Dim p As String = Environment.GetEnvironmentVariable("OUTLOOK_MAILBOX")
            If String.IsNullOrEmpty(p) Then p = "Mailbox.xml"
            p = Path.GetFullPath(p)
            SyncLock Boxes
                Dim box As Mailbox = Nothing
                If Boxes.TryGetValue(p, box) Then
                    box.Load(False)
                Else
                    box = New Mailbox(p)
                    box.Load(True)
                    Boxes(p) = box
                End If
                Return box
            End SyncLock
        End Function

        Friend ReadOnly Property Application As Application
            Get
                If App Is Nothing Then App = New Application(Me)
                Return App
            End Get
        End Property

        Private Sub Load(force As Boolean)
            Dim text As String = If(File.Exists(FilePath), File.ReadAllText(FilePath), Nothing)
            If Not force AndAlso String.Equals(text, _knownText) Then Return
            Dim fresh As New List(Of MAPIFolder)
            If text Is Nothing Then
                Dim root As New MAPIFolder(Me, Nothing, "Personal Folders", OlItemType.olMailItem, NewId())
                Dim names() As String = {"Contacts", "Calendar", "Tasks", "Inbox"}
                Dim kinds() As OlItemType = {OlItemType.olContactItem, OlItemType.olAppointmentItem, OlItemType.olTaskItem, OlItemType.olMailItem}
                For i As Integer = 0 To names.Length - 1
                    root.Folders.List.Add(New MAPIFolder(Me, root, names(i), kinds(i), Nothing))
                Next
                fresh.Add(root)
            Else
                Dim doc As XDocument = XDocument.Parse(text)
                If doc.Root.Name.LocalName <> "Mailbox" Then Throw New FormatException(FilePath & ": the root element must be <Mailbox>.")
                For Each el In doc.Root.Elements()
                    If el.Name.LocalName <> "Store" Then Throw New FormatException(FilePath & ": <Mailbox> holds only <Store> elements.")
                    fresh.Add(ReadFolder(el, Nothing))
                Next
            End If
            Stores.List.Clear()
            Stores.List.AddRange(fresh)
            _knownText = text
        End Sub

        Private Function ReadFolder(el As XElement, parent As MAPIFolder) As MAPIFolder
            Dim kindText As String = If(CStr(el.Attribute("Kind")), If(parent Is Nothing, "Mail", Nothing))
            If kindText Is Nothing Then Throw New FormatException(FilePath & ": a <Folder> needs a Kind attribute.")
            Dim id As String = Nothing
            If parent Is Nothing Then id = If(CStr(el.Attribute("StoreID")), NewId())
            Dim f As New MAPIFolder(Me, parent, If(CStr(el.Attribute("Name")), ""), ParseKind(kindText), id)
            For Each c In el.Elements()
                If c.Name.LocalName = "Folder" Then
                    f.Folders.List.Add(ReadFolder(c, f))
                Else
                    Dim item As ItemBase = ItemBase.Create(ParseKind(c.Name.LocalName))
                    item.Folder = f
                    item.ReadXml(c)
                    item.Snapshot = item.ToXml()
                    f.Items.List.Add(item)
                End If
            Next
            Return f
        End Function

        ''' <summary>Writes the saved state of the whole mailbox to the file.</summary>
        Friend Sub Write()
            Dim sb As New StringBuilder()
            Dim settings As New XmlWriterSettings With {.Indent = True, .OmitXmlDeclaration = True, .NewLineChars = vbLf, .NewLineHandling = NewLineHandling.Entitize}
            Using w As XmlWriter = XmlWriter.Create(sb, settings)
                w.WriteStartElement("Mailbox")
                For Each s As MAPIFolder In Stores.List
                    WriteFolder(w, s)
                Next
                w.WriteEndElement()
            End Using
            Dim text As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & sb.ToString() & vbLf
            Dim dir As String = Path.GetDirectoryName(FilePath)
            If dir <> "" Then Directory.CreateDirectory(dir)
            File.WriteAllText(FilePath, text, New UTF8Encoding(False))
            _knownText = text
        End Sub

        Private Shared Sub WriteFolder(w As XmlWriter, f As MAPIFolder)
            w.WriteStartElement(If(f.Parent Is Nothing, "Store", "Folder"))
            w.WriteAttributeString("Name", f.Name)
            If f.Parent Is Nothing Then w.WriteAttributeString("StoreID", f.StoreID)
            w.WriteAttributeString("Kind", KindName(f.DefaultItemType))
            For Each item As ItemBase In f.Items.List
                item.Snapshot.WriteTo(w)
            Next
            For Each s As MAPIFolder In f.Folders.List
                WriteFolder(w, s)
            Next
            w.WriteEndElement()
        End Sub

        ''' <summary>Saved item by EntryID, in the store with StoreID storeId (all stores when empty).</summary>
        Friend Function Find(entryId As String, storeId As String) As ItemBase
            For Each s As MAPIFolder In Stores.List
                If String.IsNullOrEmpty(storeId) OrElse s.StoreID = storeId Then
                    Dim found As ItemBase = FindIn(s, entryId)
                    If found IsNot Nothing Then Return found
                End If
            Next
            Return Nothing
        End Function

        Private Shared Function FindIn(f As MAPIFolder, entryId As String) As ItemBase
            For Each item As ItemBase In f.Items.List
                If item.EntryID = entryId Then Return item
            Next
            For Each s As MAPIFolder In f.Folders.List
                Dim found As ItemBase = FindIn(s, entryId)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        Friend Shared Function NewId() As String
            Return Guid.NewGuid().ToString("N").ToUpperInvariant()
        End Function

        ''' <summary>olContactItem -> "Contact", olMailItem -> "Mail", ...</summary>
        Friend Shared Function KindName(kind As OlItemType) As String
            Dim n As String = kind.ToString()
            Return n.Substring(2, n.Length - 6)
        End Function

        Friend Shared Function ParseKind(text As String) As OlItemType
            For Each k As OlItemType In [Enum].GetValues(GetType(OlItemType))
                If String.Equals(text, KindName(k), StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(text, k.ToString(), StringComparison.OrdinalIgnoreCase) OrElse
                   text = CInt(k).ToString() Then Return k
            Next
            Throw New FormatException("Unknown item kind '" & text & "' in the mailbox file.")
        End Function
    End Class

End Namespace
