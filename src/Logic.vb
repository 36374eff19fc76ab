' Holds the shared settings and helpers for syncing Act contacts with Outlook: per-user file
' paths, loading and saving settings as XML, logging, listing Outlook folders, and converting
' field values by type. GetAppPath fills the AppStr.Path entries, and Log writes to one of them,
' so GetAppPath has to run before logging reaches a file. LoadConfig copies XML elements into the
' shared Config fields, and SaveConfig writes them back; the two passwords pass through
' ProtectPassword and UnprotectPassword on the way. ReadOutlookFolders attaches to Outlook and
' walks every store through the recursive ReadOutlookFolder, which fills the shared
' _OutlookFolders collection, leaving out folders named in Config.SuppressFolders. The ConvertTo
' functions turn values into strings by type name, and while the licenser reports unlicensed,
' string results are partly masked.
Imports Act.Framework.FilterExprs.OperatorBase
Imports Act.Framework
Imports System.Xml

Public Class Logic

    ''' <summary>
    ''' Process-wide settings as shared fields. They hold these defaults until LoadConfig overwrites
    ''' them, and LoadConfig only changes fields whose element is present in the file, so a missing
    ''' element keeps its default.
    ''' </summary>
    Public Class Config
        Public Shared SetMarks As Boolean = False
        Public Shared AddContacts As Boolean = True

        Public Shared AddNotes As Boolean = False
        ''' <summary>
        ''' The Now-based defaults here and below are computed once, when Config is first touched.
        ''' They stay fixed at one month back, or one year ahead for DateActivitiesEnd, from that
        ''' moment, not from the time each value is read.
        ''' </summary>
        Public Shared DateNotes As Date = Now.AddMonths(-1)

        Public Shared AddActivities As Boolean = False
        Public Shared AddHistories As Boolean = False

        Public Shared SuppressLeadingZeros As Boolean = False
        Public Shared SuppressCountryCodes As Boolean = False
        ''' <summary>
        ''' Picks the prefix style ConvertToString writes before a phone number: 1, 2, or anything
        ''' else. It is read with Val, so non-numeric text in the file loads as 0.
        ''' </summary>
        Public Shared CountryCodePrefix As Integer = 0

        Public Shared AddBirthdayToDo As Boolean = False
        Public Shared ActBirthdateField As String = "TBL_CONTACT.BIRTHDATE"

        Public Shared DateActivities As Date = Now.AddMonths(-1)
        Public Shared DateHistories As Date = Now.AddMonths(-1)

        Public Shared Language As String = "-"
        Public Shared LastFolder As String = ""

        Public Shared WithLog As Boolean = False


        ''' <summary>
        ''' A semicolon-separated list of full folder paths in the form ReadOutlookFolder builds,
        ''' such as "\Store\Contacts;\Store\Old". Matching ignores case, but only the list as a
        ''' whole is trimmed, so spaces around a semicolon stop that entry from matching.
        ''' </summary>
        Public Shared SuppressFolders As String = ""

        Public Shared DeleteEnabled As Boolean = True

        Public Shared ActivitiesFolder As String = ""
        Public Shared TaskFolder As String = ""

        ''' <summary>
        ''' The ProgID that ReadOutlookFolders passes to GetObject and CreateObject. The file can
        ''' change it through the AppObject element.
        ''' </summary>
        Public Shared AppObject As String = "Outlook.Application"

        Public Shared GroupName As String = ""
        Public Shared AllContacts As Boolean = True
        Public Shared CurrentLookUp As Boolean = False

        Public Shared LastEntriesNotes As Integer = 20
        Public Shared LastEntriesHistories As Integer = 20

        Public Shared CheckLastEntriesHistories As Boolean = False
        Public Shared CheckLastEntriesNotes As Boolean = False

        Public Shared DateActivitiesEnd As Date = Now.AddYears(1)

        Public Shared ExportNone As String = ""
        Public Shared ExportTask As String = ""
        Public Shared ExportCalendar As String = ""
        Public Shared ExportUsers As String = ""

        Public Shared ActivityStartCurrentDate As Boolean = False
        Public Shared DaysInTheFuture As Integer = 30

        Public Shared ActPADFile As String = ""
        Public Shared ActUsername As String = ""
        ''' <summary>
        ''' In memory the password is plain text; only the copy written by SaveConfig is encrypted.
        ''' </summary>
        Public Shared ActPassword As String = ""

        Public Shared ProfileName As String = ""
        Public Shared ProfilePassword As String = ""
    End Class

    Public Shared ActFields As New clsActFields
    Public Shared OutlookFields As New clsOlFields

    Public Shared OutlookFolders As New clsOlFolders
    Public Shared OutlookFoldersActivities As New clsOlFolders
    Public Shared OutlookFoldersTask As New clsOlFolders
    Public Shared GridLangID As String
    Public Shared ProductID As Integer = 22 'ActLook
    Public Shared LicTryouts As Integer = 0

    Public Shared ProgbarValue As Integer
    Public Shared ProgbarMode As Boolean = False

    Public Shared BreakPressed As Boolean = False

    ''' <summary>
    ''' Works out the plug-in folder from the startup path and builds every file path from it.
    ''' Comparisons use a lowercased copy, while AppStr.Path.App keeps the original casing.
    ''' </summary>
    Public Shared Sub GetAppPath()

        AppStr.Path.App = Application.StartupPath

        Dim strAppPath As String = AppStr.Path.App.ToLower
        ' An empty or one-character startup path falls back to the current directory.
        If strAppPath.Length < 2 Then
            AppStr.Path.App = ".\"
        ElseIf strAppPath.Length > 8 AndAlso strAppPath.EndsWith("\plugins") Then
            AppStr.Path.App &= "\"
        Else
            ' Any other path gets a "Plugins\" subfolder, so "C:\Tools" or "C:\Tools\" both become
            ' "C:\Tools\Plugins\".
            If Not strAppPath.EndsWith("\") Then
                AppStr.Path.App &= "\"
            End If
            AppStr.Path.App &= "Plugins\"
        End If

        ' The settings, definition and log file names carry the USERNAME environment variable, so
        ' each Windows user of the same folder gets separate files.
        AppStr.Path.Cfg = AppStr.Path.App & "ActLook_" & Environ("USERNAME") & ".cfg"
        AppStr.Path.Def = AppStr.Path.App & "ActLook_" & Environ("USERNAME") & ".def"
        Try
            ' The shared template is copied only when no per-user file exists yet and the template
            ' is present, so an existing per-user file is never overwritten. Copy errors are
            ' swallowed: in a read-only folder no per-user file appears, and LoadConfig on that
            ' path then returns False.
            If Not IO.File.Exists(AppStr.Path.Cfg) And IO.File.Exists(AppStr.Path.App & "ActLook.cfg") Then
                System.IO.File.Copy(AppStr.Path.App & "ActLook.cfg", AppStr.Path.Cfg)
            End If
        Catch Ex As Exception
        End Try
        Try
            If Not IO.File.Exists(AppStr.Path.Def) And IO.File.Exists(AppStr.Path.App & "ActLook.def") Then
                System.IO.File.Copy(AppStr.Path.App & "ActLook.def", AppStr.Path.Def)
            End If
        Catch Ex As Exception
        End Try

        ' The licence file has no user name in it and is shared by all users, unlike the cfg, def
        ' and log files.
        AppStr.Path.Lic = AppStr.Path.App & "ActLook.lic"
        AppStr.Path.Log = AppStr.Path.App & "ActLook_" & Environ("USERNAME") & ".log"

        AppStr.Path.Manual = AppStr.Path.App & "Anleitung.pdf"

        AppStr.Path.Update = AppStr.Path.App & "Update.exe"

    End Sub

    Public Shared DataSet_ActLookLinks As New Data.DataSet 'Janusfelder

    'Konfiguration laden oder anlegen
    Public Shared Function LoadConfig(ByVal strFileName As String) As Boolean
        Dim blnRes As Boolean = True 'wir hoffen auf das Beste
        Dim docXml As New XmlDocument, nodeXml As XmlNode, nodechild As XmlNode
        Try
            ' A missing file or malformed XML throws here, so the function returns False with
            ' Config left untouched.
            docXml.Load(strFileName)
            ' Wurzel durchlaufen
            For Each nodeXml In docXml.ChildNodes
                ' Wurzel prüfen
                If nodeXml.NodeType = XmlNodeType.Element AndAlso nodeXml.Name.Equals("ActLookConfig") Then
                    ' Wurzel gefunden, Childs durchlaufen
                    For Each nodechild In nodeXml.ChildNodes
                        If nodechild.NodeType = XmlNodeType.Element Then
                            ' Es sollten nur Elemente sein
                            If nodechild.Name.Equals("SetMarks") Then
                                ' Each Boolean setting compares the text with "True", ignoring
                                ' case. "true" and "TRUE" give True, while "1", "yes" or an empty
                                ' element give False.
                                Config.SetMarks = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("AddNotes") Then
                                Config.AddNotes = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)

                            ElseIf nodechild.Name.Equals("AddBirthdayToDo") Then
                                Config.AddBirthdayToDo = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("ActBirthdateField") Then
                                Config.ActBirthdateField = nodechild.InnerText

                            ElseIf nodechild.Name.Equals("DateNotes") Then
                                Try
                                    ' Date.Parse uses the current culture, matching the
                                    ' ToShortDateString form SaveConfig writes. A file written
                                    ' under one culture may therefore fail to parse under another.
                                    ' A failed parse stores Date.MinValue.
                                    Config.DateNotes = Date.Parse(nodechild.InnerText)
                                Catch ex As Exception
                                    Config.DateNotes = CDate(Nothing)
                                End Try

                            ElseIf nodechild.Name.Equals("AddActivities") Then
                                Config.AddActivities = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("DateActivities") Then
                                Try
                                    Config.DateActivities = Date.Parse(nodechild.InnerText)
                                Catch ex As Exception
                                    Config.DateActivities = CDate(Nothing)
                                End Try

                            ElseIf nodechild.Name.Equals("AddHistories") Then
                                Config.AddHistories = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("DateHistories") Then
                                Try
                                    Config.DateHistories = Date.Parse(nodechild.InnerText)
                                Catch ex As Exception
                                    Config.DateHistories = CDate(Nothing)
                                End Try


                            ElseIf nodechild.Name.Equals("Language") Then
                                Config.Language = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("LastFolder") Then
                                Config.LastFolder = nodechild.InnerText

                            ElseIf nodechild.Name.Equals("SuppressLeadingZeros") Then
                                Config.SuppressLeadingZeros = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("SuppressCountryCodes") Then
                                Config.SuppressCountryCodes = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("CountryCodePrefix") Then
                                ' Val reads the leading number, so "2" and "2x" both give 2 and ""
                                ' gives 0. A value outside the Integer range makes CInt throw,
                                ' which the outer handler turns into False while the settings read
                                ' before it stay applied.
                                Config.CountryCodePrefix = CInt(Val(nodechild.InnerText))

                            ElseIf nodechild.Name.Equals("WithLog") Then
                                Config.WithLog = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("AppObject") Then
                                Config.AppObject = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("SuppressFolders") Then
                                Config.SuppressFolders = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("DeleteEnabled") Then
                                Config.DeleteEnabled = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("ActivitiesFolder") Then
                                Config.ActivitiesFolder = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("TaskFolder") Then
                                Config.TaskFolder = nodechild.InnerText

                            ElseIf nodechild.Name.Equals("GroupName") Then
                                Config.GroupName = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("AllContacts") Then
                                Config.AllContacts = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("CurrentLookUp") Then
                                Config.CurrentLookUp = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)

                            ElseIf nodechild.Name.Equals("LastEntriesNotes") Then
                                Config.LastEntriesNotes = CInt(Val(nodechild.InnerText))
                            ElseIf nodechild.Name.Equals("LastEntriesHistories") Then
                                Config.LastEntriesHistories = CInt(Val(nodechild.InnerText))

                            ElseIf nodechild.Name.Equals("CheckLastEntriesHistories") Then
                                Config.CheckLastEntriesHistories = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("CheckLastEntriesNotes") Then
                                Config.CheckLastEntriesNotes = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)

                            ElseIf nodechild.Name.Equals("ExportNone") Then
                                Config.ExportNone = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("ExportTask") Then
                                Config.ExportTask = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("ExportCalendar") Then
                                Config.ExportCalendar = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("ExportUsers") Then
                                Config.ExportUsers = nodechild.InnerText

                            ElseIf nodechild.Name.Equals("ActivityStartCurrentDate") Then
                                Config.ActivityStartCurrentDate = (String.Compare(nodechild.InnerText, Boolean.TrueString, True) = 0)
                            ElseIf nodechild.Name.Equals("DaysInTheFuture") Then
                                Config.DaysInTheFuture = CInt(Val(nodechild.InnerText))

                            ElseIf nodechild.Name.Equals("DateActivitiesEnd") Then
                                Try
                                    Config.DateActivitiesEnd = Date.Parse(nodechild.InnerText)
                                Catch ex As Exception
                                    Config.DateActivitiesEnd = CDate(Nothing)
                                End Try

                            ElseIf nodechild.Name.Equals("ActPADFile") Then
                                Config.ActPADFile = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("ActUsername") Then
                                Config.ActUsername = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("ActPassword") Then
                                ' The stored text is decrypted for the current Windows user. If
                                ' decryption fails, the text is used as the password unchanged.
                                Config.ActPassword = UnprotectPassword(nodechild.InnerText)

                            ElseIf nodechild.Name.Equals("ProfileName") Then
                                Config.ProfileName = nodechild.InnerText
                            ElseIf nodechild.Name.Equals("ProfilePassword") Then
                                Config.ProfilePassword = UnprotectPassword(nodechild.InnerText)

                            End If
                        End If
                    Next
                End If
            Next

        Catch Exx As Exception
            blnRes = False
        End Try
        Return blnRes
    End Function

    ''' <summary>
    ''' Overwrites the file with every Config field. Elements are written in a different order from
    ''' the checks in LoadConfig, which reads them in any order. Returns False if the file cannot be
    ''' opened, written or closed.
    ''' </summary>
    Public Shared Function SaveConfig(ByVal strFileName As String) As Boolean
        Dim xtWriter As XmlTextWriter
        Dim blnRes As Boolean = True
        Try
            ' If the file cannot be created, for example because of a bad path or a lock, xtWriter
            ' stays Nothing and nothing is written.
            xtWriter = New XmlTextWriter(strFileName, New System.Text.UTF8Encoding)
        Catch ex As Exception
            xtWriter = Nothing
            blnRes = False
        End Try
        If blnRes Then
            Try
                xtWriter.Formatting = Formatting.Indented
                xtWriter.Indentation = 4
                xtWriter.WriteStartDocument()
                xtWriter.WriteStartElement("ActLookConfig")

                xtWriter.WriteElementString("SetMarks", Config.SetMarks.ToString)
                xtWriter.WriteElementString("AddNotes", Config.AddNotes.ToString)
                ' Dates keep only the short date in the current culture and lose the time of day.
                ' A Date.MinValue left by a failed load is written as that date.
                xtWriter.WriteElementString("DateNotes", Config.DateNotes.ToShortDateString)
                xtWriter.WriteElementString("AddActivities", Config.AddActivities.ToString)
                xtWriter.WriteElementString("DateActivities", Config.DateActivities.ToShortDateString)
                xtWriter.WriteElementString("Language", Config.Language)
                xtWriter.WriteElementString("AddHistories", Config.AddHistories.ToString)
                xtWriter.WriteElementString("DateHistories", Config.DateHistories.ToShortDateString)
                xtWriter.WriteElementString("LastFolder", Config.LastFolder)

                ' CStr of a Boolean yields "True" or "False", the same text as ToString, so
                ' LoadConfig's comparison reads both forms.
                xtWriter.WriteElementString("SuppressLeadingZeros", CStr(Config.SuppressLeadingZeros))
                xtWriter.WriteElementString("SuppressCountryCodes", CStr(Config.SuppressCountryCodes))
                xtWriter.WriteElementString("CountryCodePrefix", CStr(Config.CountryCodePrefix))

                xtWriter.WriteElementString("AddBirthdayToDo", Config.AddBirthdayToDo.ToString)
                xtWriter.WriteElementString("ActBirthdateField", Config.ActBirthdateField.ToString)

                xtWriter.WriteElementString("WithLog", CStr(Config.WithLog))
                xtWriter.WriteElementString("SuppressFolders", Config.SuppressFolders)
                xtWriter.WriteElementString("DeleteEnabled", CStr(Config.DeleteEnabled))
                xtWriter.WriteElementString("ActivitiesFolder", Config.ActivitiesFolder)
                xtWriter.WriteElementString("TaskFolder", Config.TaskFolder)

                xtWriter.WriteElementString("GroupName", Config.GroupName)
                xtWriter.WriteElementString("AllContacts", Config.AllContacts.ToString)
                xtWriter.WriteElementString("CurrentLookUp", Config.CurrentLookUp.ToString)

                xtWriter.WriteElementString("LastEntriesNotes", Config.LastEntriesNotes.ToString)
                xtWriter.WriteElementString("LastEntriesHistories", Config.LastEntriesHistories.ToString)

                xtWriter.WriteElementString("CheckLastEntriesHistories", Config.CheckLastEntriesHistories.ToString)
                xtWriter.WriteElementString("CheckLastEntriesNotes", Config.CheckLastEntriesNotes.ToString)

                xtWriter.WriteElementString("DateActivitiesEnd", Config.DateActivitiesEnd.ToShortDateString)

                xtWriter.WriteElementString("ExportNone", Config.ExportNone)
                xtWriter.WriteElementString("ExportTask", Config.ExportTask)
                xtWriter.WriteElementString("ExportCalendar", Config.ExportCalendar)
                xtWriter.WriteElementString("ExportUsers", Config.ExportUsers)

                xtWriter.WriteElementString("ActivityStartCurrentDate", Config.ActivityStartCurrentDate.ToString)
                xtWriter.WriteElementString("DaysInTheFuture", Config.DaysInTheFuture.ToString)

                xtWriter.WriteElementString("ActPADFile", Config.ActPADFile)
                xtWriter.WriteElementString("ActUsername", Config.ActUsername)
                ' The passwords are written as Base64 DPAPI blobs that only the same Windows
                ' account can decrypt. Under any other account, UnprotectPassword's fallback hands
                ' back the Base64 text itself as the password.
                xtWriter.WriteElementString("ActPassword", ProtectPassword(Config.ActPassword))

                xtWriter.WriteElementString("ProfileName", Config.ProfileName)
                xtWriter.WriteElementString("ProfilePassword", ProtectPassword(Config.ProfilePassword))

                xtWriter.WriteEndElement()
                xtWriter.WriteEndDocument()
                xtWriter.Flush()
            Catch ex As Exception
                blnRes = False
            End Try
        End If
        ' Close runs even after a write error, so the file handle is released. A failed write can
        ' still leave a truncated file behind.
        If xtWriter IsNot Nothing Then
            Try
                xtWriter.Close()
            Catch ex As Exception
                blnRes = False
            End Try
        End If
        Return blnRes
    End Function

    ' Passwords are kept in the settings file encrypted for the current Windows user, so other
    ' users of the shared plug-in folder cannot read them.
    Private Shared Function ProtectPassword(ByVal Password As String) As String
        If Password = "" Then Return ""
        Return Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(Password), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
    End Function

    ' A value that does not decrypt is a password in plain text, from an older settings file or
    ' written by hand; it is kept as it is and encrypted at the next save.
    Private Shared Function UnprotectPassword(ByVal Stored As String) As String
        Try
            Return System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(Stored), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return Stored
        End Try
    End Function

    Public Shared Sub Log(ByVal Message As String)
        If Config.WithLog Then
            Try
                ' The path is AppStr.Path.Log from GetAppPath, which runs before LoadConfig can
                ' set WithLog. The file is opened in append mode and closed after each message,
                ' and write errors are dropped.
                Dim SWriter As New System.IO.StreamWriter(AppStr.Path.Log, True, System.Text.Encoding.UTF8)
                ' Each line is the current time in the current culture's default format, then " :
                ' ", then the message.
                SWriter.WriteLine(Now.ToString & " : " & Message)
                SWriter.Close()
            Catch Ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The working collection shared by ReadOutlookFolders and the recursive ReadOutlookFolder.
    ''' ReadOutlookFolders replaces it with a new instance on each call, so a collection returned by
    ''' an earlier call is not added to later.
    ''' </summary>
    Private Shared _OutlookFolders As New clsOlFolders
    ''' <summary>
    ''' Collects every Outlook folder whose default item type equals ItemType, across all top-level
    ''' stores, minus the suppressed paths. Returns Nothing if Outlook cannot be reached or the
    ''' namespace fails; errors inside single folders are only logged.
    ''' </summary>
    Public Shared Function ReadOutlookFolders(ByVal ItemType As Microsoft.Office.Interop.Outlook.OlItemType) As clsOlFolders

        Try

            Log("ReadOutlookFolders")
            Dim I As Integer
            Dim OLApplication As Microsoft.Office.Interop.Outlook.Application
            Try
                ' GetObject attaches to a running Outlook instance; when none is running,
                ' CreateObject starts one.
                OLApplication = GetObject(, Logic.Config.AppObject)
            Catch Ex As Exception
                Log("Alternative Create OL")
                OLApplication = CreateObject(Logic.Config.AppObject)
            End Try
            ' A third attempt, naming "LocalHost" as the server, runs only if both earlier calls
            ' left the variable Nothing. The log line above it is written on every call. If all
            ' attempts fail, GetNamespace throws and the outer handler returns Nothing.
            Try
                Log("Alternative 2 Create OL")
                If OLApplication Is Nothing Then
                    OLApplication = CreateObject(Logic.Config.AppObject, "LocalHost")
                End If
            Catch Ex As Exception
            End Try
            Log("Namespaces lesen")
            Dim OLN As Microsoft.Office.Interop.Outlook.NameSpace = OLApplication.GetNamespace("MAPI")
            _OutlookFolders = New clsOlFolders
            ' Outlook collections are 1-based, so the loop runs from 1 to Count inclusive.
            For I = 1 To OLN.Folders.Count
                Log("Namespaces #" & I)
                ReadOutlookFolder("", OLN.Folders(I), ItemType)
            Next
            Log("Namespaces gelesen")
            Return _OutlookFolders
        Catch Ex As Exception
            Log("### ReadOutlookFolders->" & Ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks one folder and its subtree. fname is the parent's path, so each folder's path is fname
    ''' &amp; "\" &amp; name, and a top-level store becomes "\StoreName". The Try covers the whole
    ''' folder: an error reading a child stops the remaining siblings and skips this folder's own
    ''' check, while errors inside a child's own call are caught in that call.
    ''' </summary>
    Private Shared Sub ReadOutlookFolder(ByVal fname As String, ByVal f As Microsoft.Office.Interop.Outlook.MAPIFolder, ByVal ItemType As Microsoft.Office.Interop.Outlook.OlItemType)

        Dim I As Integer
        Try
            ' Children are visited before the folder itself is tested, so subfolders enter the
            ' collection ahead of their parent.
            If f.Folders.Count > 0 Then
                For I = 1 To f.Folders.Count
                    Log("ReadOutlookFolder " & fname & "\" & f.Name)
                    ReadOutlookFolder(fname & "\" & f.Name, f.Folders(I), ItemType)
                Next
            End If

            If f.DefaultItemType = ItemType Then
                Log("Add OutlookFolder " & fname & "\" & f.Name)
                ' Both the list and the path are wrapped in semicolons and uppercased, so only
                ' whole entries match. With SuppressFolders "\Mail\Contacts;\Archive\Contacts",
                ' the list becomes ";\MAIL\CONTACTS;\ARCHIVE\CONTACTS;". It contains
                ' ";\ARCHIVE\CONTACTS;", so that folder is ignored, while "\Archive\Contacts\Old"
                ' is not.
                If (";" & Config.SuppressFolders.ToUpper.Trim & ";").IndexOf(";" & (fname & "\" & f.Name).ToUpper.Trim & ";") = -1 Then
                    _OutlookFolders.Add(New clsOlFolder(fname & "\" & f.Name, f))
                Else
                    Log("Ignore -> " & (fname & "\" & f.Name).ToUpper)
                End If
            End If
        Catch Ex As Exception
            Log("### ReadOutlookFolder->" & Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True only for exactly 24 characters that are all hex digits of either case. For example,
    ''' "0123456789abcdefABCDEF01" is True, while 23 or 25 characters, or any "g", give False.
    ''' strKey must not be Nothing.
    ''' </summary>
    Public Shared Function IsOldIDKey(ByVal strKey As String) As Boolean
        Dim intC As Integer
        Dim strXAllowed As String = "0123456789abcdefABCDEF"
        If strKey.Length = 24 Then
            For intC = 0 To 23
                If strXAllowed.IndexOf(strKey(intC)) < 0 Then
                    Return False
                End If
            Next
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function IsIDKey(ByVal strKey As String) As Boolean
        ' Leading and trailing spaces are ignored. A Nothing key throws here, outside the Try.
        Dim strID As String = strKey.Trim
        If strID = "" Then
            Return False
        Else
            ' The first OrgIdAddOn.Length characters are dropped without being compared. The rest
            ' must parse as a Guid for True; a shorter key is False.
            Try
                strID = strID.Substring(AppStr.Logic.OrgIdAddOn.Length)
                ' The Guid constructor accepts the standard text forms, such as 32 digits with or
                ' without hyphens, braces or parentheses. Anything else throws and yields False.
                Dim aguid As New Guid(strID)
                Return True
            Catch Ex As Exception
            End Try
        End If
        Return False
    End Function

#Region "Konvertierungen"

    ''' <summary>
    ''' Goes through ConvertToString first. Boolean types arrive as CBool(...).ToString, and string
    ''' types as their text, which must be "true", "ja" or "yes" ignoring case. Every other value,
    ''' and any type ConvertToString does not handle, gives False.
    ''' </summary>
    Public Shared Function ConvertToBoolean(ByVal Value As Object, ByVal strTyp As String) As Boolean
        Dim strBoolean As String = Logic.ConvertToString(Value, strTyp).Trim
        If String.Compare(strBoolean, "true", True) = 0 OrElse
            String.Compare(strBoolean, "ja", True) = 0 OrElse
            String.Compare(strBoolean, "yes", True) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' For date types, ConvertToString produces CDate(...).ToString, which Date.Parse reads back in
    ''' the same culture. Empty or unparsable text returns the fixed date 1 January 4501 instead of
    ''' throwing.
    ''' </summary>
    Public Shared Function ConvertToDate(ByVal Value As Object, ByVal strTyp As String) As Date
        Dim strDate As String = Logic.ConvertToString(Value, strTyp).Trim
        Try
            Return Date.Parse(strDate)
        Catch ex As Exception
            Return New Date(4501, 1, 1)
        End Try
    End Function

    ''' <summary>
    ''' Treats both Nothing and DBNull as missing and returns ReplaceValue for them; any other
    ''' value, including an empty string, passes through.
    ''' </summary>
    Public Shared Function nz(ByVal Value As Object, ByVal ReplaceValue As Object) As Object
        If Value Is Nothing OrElse Value.GetType Is GetType(DBNull) Then
            Return ReplaceValue
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Reads one field of an Act contact and returns it as Outlook text according to strTyp. Every
    ''' exception is swallowed, and a failed conversion, an unknown strTyp or a missing phone number
    ''' returns an empty string.
    ''' </summary>
    Public Shared Function ConvertToString(ByVal AF As Act.Framework.ActFramework, ByVal Contact As Act.Framework.Contacts.Contact, ByVal FieldName As String, ByVal strTyp As String) As String
        Try
            ' A field name containing "*" plus "HOME" or "BUSINESS" stands for a whole address:
            ' its three lines are joined with CRLF, and missing lines become empty. This joined
            ' text is not masked. A "*" name without either word falls through to the normal
            ' lookup.
            If FieldName.IndexOf("*") > -1 Then
                If FieldName.IndexOf("HOME") > -1 Then
                    Return nz(Contact.Fields("TBL_CONTACT.HOME_LINE1", True), "") & vbCrLf _
                    & nz(Contact.Fields("TBL_CONTACT.HOME_LINE2", True), "") & vbCrLf _
                    & nz(Contact.Fields("TBL_CONTACT.HOME_LINE3", True), "")
                ElseIf FieldName.IndexOf("BUSINESS") > -1 Then
                    Return nz(Contact.Fields("TBL_CONTACT.BUSINESS_LINE1", True), "") & vbCrLf _
                    & nz(Contact.Fields("TBL_CONTACT.BUSINESS_LINE2", True), "") & vbCrLf _
                    & nz(Contact.Fields("TBL_CONTACT.BUSINESS_LINE3", True), "")
                End If
            End If
            Dim value As Object = Contact.Fields(FieldName, True)

            Select Case strTyp
                Case AppStr.Typ.T_String, AppStr.Typ.ActEmail, AppStr.Typ.ActUrl

                    If value Is Nothing Then
                        Return String.Empty
                    End If

                    Dim v As String = CStr(value)
                    If v Is Nothing Then
                        Return String.Empty
                    End If

                    ' Licensed installs get the text unchanged; otherwise it is masked below.
                    If gLicenser.Licensed Then
                        Return v
                    End If

                    Dim NewValue As String = String.Empty
                    Dim C As Char
                    ' Every character at an index where i Mod 5 = 2 (2, 7, 12, ...) is replaced:
                    ' letters become "x", digits become "7", and other characters stay. For
                    ' example, "Hello World" becomes "Hexlo Wxrld" and "0123456789" becomes
                    ' "0173456789".
                    For i = 0 To v.Length - 1
                        C = v(i)
                        If (i Mod 5) = 2 Then
                            If Char.IsLetter(C) Then
                                NewValue &= "x"
                            ElseIf Char.IsDigit(C) Then
                                NewValue &= "7"
                            Else
                                NewValue &= C
                            End If
                        Else
                            NewValue &= C
                        End If
                    Next

                    If strTyp = AppStr.Typ.ActPhone Then
                        NewValue = NewValue.Replace("/", "-")
                    End If

                    Return NewValue


                Case AppStr.Typ.ActPhone

                    ' Phone fields are read through the PhoneManager field descriptor, which
                    ' returns a PhoneNumber object with a separate CountryCode and FormattedNumber
                    ' instead of plain text.
                    Dim Number As Act.Framework.Phones.PhoneNumber =
                        CType(AF.PhoneManager.GetPhoneNumberFieldDescriptor(FieldName).GetValue(Contact), Act.Framework.Phones.PhoneNumber)
                    Dim strOL As String = ""
                    ' The diagnostic logging is wrapped on its own, so an exception there never
                    ' stops the conversion.
                    Try
                        If Number Is Nothing Then
                            Log("ACT-T-Nr. : EMPTY")
                        End If
                        Log("ACT-T-Nr. : CC " & Number.CountryCode)
                        Log("ACT-T-Nr. : RAW " & nz(Number.RawNumber, ""))
                        Log("ACT-T-Nr. : FN " & nz(Number.FormattedNumber, ""))
                    Catch ex As Exception
                    End Try
                    Try
                        If Not (Number Is Nothing) Then
                            Dim PhoneNr As String = Number.FormattedNumber.Trim
                            Dim intStart As Integer
                            Dim intC As Integer

                            ' Only the first digit after the "]" is examined, or after the start
                            ' of the text when there is no "]". With this option on, a leading "0"
                            ' is removed; other digits are left alone. Country code 39 always
                            ' takes the other branch.
                            If Logic.Config.SuppressLeadingZeros And Number.CountryCode <> 39 Then
                                intStart = PhoneNr.IndexOf("]") + 1
                                If PhoneNr.Length > 0 Then
                                    For intC = intStart To PhoneNr.Length - 1
                                        If IsNumeric(PhoneNr.Substring(intC, 1)) Then
                                            If PhoneNr.Substring(intC, 1) <> "0" Then
                                                Exit For
                                            Else
                                                PhoneNr = PhoneNr.Substring(0, intC) & PhoneNr.Substring(intC + 1)
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                            Else
                                ' With the option off, or for country code 39, a "0" is inserted
                                ' when the first digit is not already "0". For example, "(30)
                                ' 1234" becomes "(030) 1234".
                                intStart = PhoneNr.IndexOf("]") + 1
                                If PhoneNr.Length > 0 Then
                                    For intC = intStart To PhoneNr.Length - 1
                                        If IsNumeric(PhoneNr.Substring(intC, 1)) Then
                                            If PhoneNr.Substring(intC, 1) = "0" Then
                                                Exit For
                                            Else
                                                PhoneNr = PhoneNr.Substring(0, intC) & "0" & PhoneNr.Substring(intC)
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                            End If

                            ' With country codes suppressed, the number is written without any
                            ' prefix.
                            If Config.SuppressCountryCodes Then
                                strOL = PhoneNr
                            Else
                                ' For country code 49, value 1 writes "0049 " and 2 writes "49 "
                                ' before the number. 0 and any other value write "+49 ", as the
                                ' option buttons show it.
                                Select Case Config.CountryCodePrefix
                                    Case 1
                                        strOL = "00" & Number.CountryCode.ToString & " " & PhoneNr
                                    Case 2
                                        strOL = Number.CountryCode.ToString & " " & PhoneNr
                                    Case Else
                                        strOL = "+" & Number.CountryCode.ToString & " " & PhoneNr
                                End Select
                            End If
                        Else
                            strOL = ""
                        End If
                    Catch ex As Exception
                    End Try
                    ' Worked through: FormattedNumber "(0)30/1234" with country code 49,
                    ' SuppressLeadingZeros on and prefix 0 becomes "()30/1234". The prefix makes
                    ' it "+49 ()30/1234", and these two replacements turn it into "+49 30-1234".
                    strOL = strOL.Replace("()", "")
                    strOL = strOL.Replace("/", "-")
                    Log("T-Nr. : OL " & strOL)

                    ' Phone numbers are masked the same way as strings when unlicensed, after the
                    ' prefix has been added.
                    If gLicenser.Licensed Then
                        Return strOL
                    End If

                    Dim NewValue As String = ""
                    Dim C As Char
                    For i = 0 To strOL.Length - 1
                        C = strOL(i)
                        If (i Mod 5) = 2 Then
                            If Char.IsLetter(C) Then
                                NewValue &= "x"
                            ElseIf Char.IsDigit(C) Then
                                NewValue &= "7"
                            Else
                                NewValue &= C
                            End If
                        Else
                            NewValue &= C
                        End If
                    Next
                    Return NewValue

                ' These conversions are not masked. A value CBool, CDate or CInt cannot convert
                ' throws, and the Catch below turns that into an empty string.
                Case AppStr.Typ.T_Boolean, AppStr.Typ.ActYesNo
                    Return CBool(value).ToString

                Case AppStr.Typ.T_Date, AppStr.Typ.ActAnnualEvent
                    Return CDate(value).ToString


                Case AppStr.Typ.T_Integer
                    Return CInt(value).ToString

            End Select
        Catch ex As Exception
        End Try
        Return String.Empty

    End Function

    ''' <summary>
    ''' Converts a plain value by type name. Nothing and unknown types give an empty string. There
    ''' is no Try here, so a conversion that fails propagates to the caller, unlike in the contact
    ''' overload.
    ''' </summary>
    Public Shared Function ConvertToString(ByVal Value As Object, ByVal strTyp As String) As String
        If Value Is Nothing Then
            Return String.Empty
        End If
        Select Case strTyp
            Case AppStr.Typ.T_String, AppStr.Typ.ActEmail, AppStr.Typ.ActPhone, AppStr.Typ.ActUrl
                Dim v As String = CStr(Value)
                If v Is Nothing Then
                    Return String.Empty
                End If

                ' Masking follows the same index rule as the contact overload. Phone numbers also
                ' have "/" replaced by "-".
                If gLicenser.Licensed Then
                    Return v
                End If

                Dim NewValue As String = String.Empty
                Dim C As Char
                For i = 0 To v.Length - 1
                    C = v(i)
                    If (i Mod 5) = 2 Then
                        If Char.IsLetter(C) Then
                            NewValue &= "x"
                        ElseIf Char.IsDigit(C) Then
                            NewValue &= "7"
                        Else
                            NewValue &= C
                        End If
                    Else
                        NewValue &= C
                    End If
                Next

                If strTyp = AppStr.Typ.ActPhone Then
                    NewValue = NewValue.Replace("/", "-")
                End If

                Return NewValue
            Case AppStr.Typ.T_Boolean, AppStr.Typ.ActYesNo
                Return CBool(Value).ToString
            Case AppStr.Typ.T_Date, AppStr.Typ.ActAnnualEvent
                Return CDate(Value).ToString
            Case AppStr.Typ.T_Integer
                Return CInt(Value).ToString
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' Matches the converted text ignoring case: "male", "man" or "m" give male, and "female",
    ''' "woman", "f" or "w" give female. Anything else, including empty text, gives unspecified.
    ''' </summary>
    Public Shared Function ConvertToGender(ByVal Value As Object, ByVal strTyp As String) As Microsoft.Office.Interop.Outlook.OlGender
        Dim strGender As String = Logic.ConvertToString(Value, strTyp).Trim
        If String.Compare(strGender, "male", True) = 0 OrElse
            String.Compare(strGender, "man", True) = 0 OrElse
            String.Compare(strGender, "m", True) = 0 Then
            Return Microsoft.Office.Interop.Outlook.OlGender.olMale
        ElseIf String.Compare(strGender, "female", True) = 0 OrElse
            String.Compare(strGender, "woman", True) = 0 OrElse
            String.Compare(strGender, "f", True) = 0 OrElse
            String.Compare(strGender, "w", True) = 0 Then
            Return Microsoft.Office.Interop.Outlook.OlGender.olFemale
        End If
        Return Microsoft.Office.Interop.Outlook.OlGender.olUnspecified
    End Function
#End Region

End Class
