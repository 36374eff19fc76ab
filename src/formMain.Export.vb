#Region "Imports"

Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Imports Act.UI
Imports Act.UI.GUICore
Imports Act.Framework
Imports Act.Shared.Collections

Imports Janus.Windows
Imports Janus.Windows.GridEX
Imports Janus.Windows.UI.Dialogs

#End Region

Partial Public Class formMain
    Inherits System.Windows.Forms.Form

#Region "Outlook vom Lookup"

    ''' <summary>
    ''' Runs one complete transfer from Act to Outlook for the button click. The order is fixed: log
    ''' the settings, delete items tagged "&lt;Act!&gt;" by an earlier run, and read the existing
    ''' Outlook contacts into htblOLKeys. It then loops over the chosen Act contacts, writing each
    ''' contact, its notes and history, its birthday and its activities. Options come from
    ''' Logic.Config after GuiToConfig, plus several form controls read directly. Progress and
    ''' cancel go through Progbar_Init, Progbar_Add, Progbar_Close and Logic.BreakPressed.
    ''' </summary>
    Private Sub cmdOutlookExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOutlookExport.Click
        ' The Application.DoEvents calls inside the loops let clicks through while a transfer
        ' runs. This return keeps a second click from starting a nested export while ProgbarMode
        ' is set.
        If Logic.ProgbarMode Then
            Return
        End If
        ' Copy the form settings into Logic.Config first. The transfer reads AddContacts,
        ' AddNotes, AddActivities, SetMarks and the folders from Config, not from the controls.
        Me.GuiToConfig()
        ' Focus and selection go to the break button before the long run starts, so keyboard input
        ' during the transfer reaches that button and not the export button.
        Me.cmdProgressBreak.Focus()
        Me.cmdProgressBreak.Select()


        ' Set to False only by the outermost Catch near the end, where it chooses the error
        ' message instead of the summary. Exceptions caught by the inner Try blocks leave it True.
        Dim bln_Success As Boolean = True
        ' Run totals for the summary. They grow as contacts are matched or created and as
        ' birthday, task and calendar items are written, and they are never reset inside the
        ' method.
        Dim int_NumUpdated As Integer = 0
        Dim int_NumCreated As Integer = 0
        Dim int_NumActivityItems As Integer = 0


        ' Reused for three things in turn: the position of the chosen contact folder, the 1-based
        ' counter of the Outlook read pass, and the ActIndex of each mapped field while a contact
        ' is written.
        Dim int_Index As Integer
        ' Checkpoint number of the last step reached. Catch blocks print it, so a message like
        ' "103 -> ..." shows where a failure happened. Some numbers are set in two places, such as
        ' 101 in the cleanup and before the Account field, and 24 for notes and for histories.
        Dim int_Step As Integer

        ' With this option the activity range is rebuilt from today. Example: 14 in upDaysActivity
        ' gives today through today + 14 days. Further down the range is widened to 00:00:00 on
        ' the first day and 23:59:59 on the last.
        If Me.chkFromActivity.Checked Then
            ' The pickers themselves are overwritten, so the log lines below, the activity queries
            ' further down and the form after the run all show the rebuilt range.
            Me.ComboActivityDate.Value = Now.Date
            Me.ComboActivityDateEnd.Value = Now.Date.AddDays(Me.upDaysActivity.Value)
        End If

        ' The settings are logged before any Outlook folder is touched, so even a run that stops
        ' at one of the early checks leaves them in the log.
        Log("-------------------------------")

        Log("Start Transfer")
        Log(Me.Text)
        Try
            ' Product information is only logged. A failure reading it is ignored and does not
            ' stop the export.
            Log("Application : " & AM.App.ProductName.ToString & " " & AM.App.ProductVersion.ToString)
        Catch e1 As Exception
        End Try
        ' Only logged. Nothing in the transfer depends on the operating system version.
        Log("OS Version : " & Environment.OSVersion.ToString)
        ' GetLanguage reads the current UI culture's two-letter code. The codes de, nl, fr and es
        ' map to their enum values, and any other language is logged as US.
        Log("Language : " & AM.GetLanguage.ToString)
        Log("-------------------------------")
        ' The next lines log the state of the form's controls. For several of these options the
        ' transfer reads Logic.Config instead, which GuiToConfig filled from the same controls at
        ' the start.
        Log("Folder : " & Me.ComboOutlookFolder.Text)
        Log("Export Contact : " & Me.CheckBoxAddContacts.Checked.ToString)
        Log("All contacts : " & Me.optAllContacts.Checked.ToString)
        Log("Current Lookup : " & Me.optCurrentLookUp.Checked.ToString)
        Log("Current Contact : " & Me.optCurrentContact.Checked.ToString)
        Log("Group : " & Me.optGroup.Checked.ToString)
        ' The group name is logged whatever option is chosen. The Try keeps a failure in reading
        ' the combo text from stopping the run.
        Try
            Log("--> Name : " & Me.comboGroup.Text)
        Catch ex As Exception

        End Try
        Log("Set Marks : " & Me.CheckBoxSetMarks.Checked.ToString)
        Log("Notes : " & Me.CheckBoxAddNotes.Checked.ToString)
        ' The picker dates are logged, but the note and history filters further down compare
        ' against Logic.Config.DateNotes and Logic.Config.DateHistories.
        Log("--> " & Me.ComboNotesDate.Value.ToString)
        ' Logs the "last X" switch and its count, for example "True / 5" when only the five newest
        ' notes are to be taken.
        Log("--> " & Me.chkLastNotes.Checked.ToString & " / " & udNotes.Value.ToString)
        Log("History : " & Me.CheckBoxAddHistory.Checked.ToString)
        Log("--> " & Me.ComboHistoryDate.Value.ToString)
        Log("--> " & Me.chkLastHistories.Checked.ToString & " / " & udHistory.Value.ToString)
        Log("Activities : " & Me.CheckBoxAddActivities.Checked.ToString)
        ' When chkFromActivity is checked, this already shows today and today plus upDaysActivity,
        ' as set above.
        Log("--> " & Me.ComboActivityDate.Value.ToString & " - " & Me.ComboActivityDateEnd.Value.ToString)
        Log("Suppress Zero : " & Me.CheckboxLeadingZeros.Checked.ToString)
        ' The two suppress options are only logged here. This method does not read them itself.
        Log("Suppress CountryCodes : " & Me.chkSuppressCountryCode.Checked.ToString)
        Log("AddBirthdayToDo : " & Me.chkAddBirthdayToDo.Checked.ToString)
        ' The birthday appointment uses this configured Act field name, read with c.Fields,
        ' independent of any Birthday mapping in the grid.
        Log("ActBirthdateField : " & Logic.Config.ActBirthdateField)
        Log("-------------------------------")

        ' Load the field mapping once before the loop. ObjFromFieldName/ActIndex below use it to
        ' find which Act field feeds each Outlook property.
        Logic.OutlookFields.LoadFromDataSet(Logic.DataSet_ActLookLinks, Logic.ActFields)
        Log("Ordner gewählt")

        ' Stop before touching any Outlook folder when none are available.
        If Logic.OutlookFolders.Count < 1 Then
            ' This exit and the next ones come before Progbar_Init, so there is no progress bar to
            ' close.
            clsLog.Show(AppStr.ErrorMsg.NoOutlookFolder, MsgBoxStyle.Critical)
            Return
        End If


        'merken der ausgewählten einstellungen für task und calendar umschreiben für restartmode
        Try 'Task
            ' With nothing selected, SelectedItem is Nothing and the assignment throws. The
            ' previous Config value is then kept and logged.
            Logic.Config.TaskFolder = Me.comboOutlookFolderTask.SelectedItem.Text
        Catch ex As Exception
            Log("TaskFolder : " & Logic.Config.TaskFolder)
        End Try
        Try 'Calendar
            ' Same pattern as the task folder: when nothing is selected, the old
            ' Config.ActivitiesFolder value stays and is logged.
            Logic.Config.ActivitiesFolder = Me.comboOutlookFolderCalendar.SelectedItem.Text
        Catch ex As Exception
            Log("ActivitiesFolder : " & Logic.Config.ActivitiesFolder)
        End Try

        ' A negative index means the chosen folder name is not among the known Outlook folders.
        int_Index = Logic.OutlookFolders.IndexByName(Me.ComboOutlookFolder.Text, 0, False)
        ' Only the sign of IndexByName's result is checked. A valid index is then used below to
        ' pick the contact folder from Logic.OutlookFolders.
        If int_Index < 0 Then
            clsLog.Show(AppStr.ErrorMsg.NoFolderChoosen, MsgBoxStyle.Critical)
            Return
        End If


        'Ziel
        Try

            'allgemein vorbereiten
            Dim fw As Act.Framework.ActFramework = ACTAPP.ActFramework
            ' These list and item variables are declared once for the run and reused for every
            ' contact. Each keeps the last value assigned until it is set again.
            Dim cl As Contacts.ContactList
            Dim nl As Notes.NoteList
            Dim nO As Notes.Note
            Dim al As Activities.ActivityList
            Dim aO As Activities.Activity

            ' Key is the Act contact ID string, and the value is an OLEntry holding the Outlook
            ' item index and EntryID.
            Dim htblOLKeys As New Hashtable 'Liste Key 
            ' The Outlook contact folder chosen in ComboOutlookFolder. Existing contacts are read
            ' from its Items, and new ones are added to them.
            Dim olFolder As Microsoft.Office.Interop.Outlook.MAPIFolder

            ' Object variables for Outlook items, so each property access on them is late-bound
            ' and resolved at run time. A property the item lacks only shows up as an exception
            ' inside the surrounding Try.
            Dim OrgObjItem As Object
            ' Hold the appointment and the task currently being deleted or created. They keep
            ' their last value from one contact to the next until they are assigned again.
            Dim olAppointmentItem As Object
            Dim olTaskItem As Object
            ' CItem first points at the current contact item, like OrgObjItem. It is then
            ' reassigned to each new birthday, task and appointment, so after the activity part it
            ' refers to the last of those.
            Dim CItem As Object
            ' Assigned only in the read pass, which runs only with AddContacts. The create and
            ' update branches that use olColl are guarded by the same setting.
            Dim olColl As Object
            Dim olCollTasks As Object
            Dim olCollAppointments As Object
            Dim int_ActStep As Integer

            ' Only used to turn RTF text from notes, histories and activity details into plain
            ' text. It is never shown.
            Dim rtbConvert As New RichTextBox
            ' Keys (ActivityId + occurrence time) of activities already written during this run,
            ' across all contacts.
            Dim myExportedActivities As New System.Collections.ArrayList
            Dim myTempBody As String
            Dim myResetFirst As Boolean = False

            'ExportUsers
            Dim myExportUsers As New ArrayList
            ' Display names are collected, not IDs, because the activity filter below compares
            ' them with ScheduledFor and with the display names of an activity's user contacts.
            For Each myusr As Act.Framework.Users.User In AM.AppFramework.Users.Users
                ' ExportUsers holds user IDs. A user is taken when its ID string occurs anywhere
                ' in the configured text.
                If ("|" & Logic.Config.ExportUsers & "|").IndexOf(myusr.ID.ToString) > -1 Then
                    myExportUsers.Add(myusr.DisplayName)
                End If
            Next

            ' The current Act user is always in the export list, even when the configuration does
            ' not name them.
            If Not myExportUsers.Contains(AM.AppFramework.CurrentUser.DisplayName) Then
                myExportUsers.Add(AM.AppFramework.CurrentUser.DisplayName)
            End If


            'Contacte
            olFolder = Logic.OutlookFolders.Item(int_Index).Folder
            ' The MAPI namespace is taken from the folder's own Application. GetItemFromID uses it
            ' later when a stored item index no longer points at the right contact.
            Dim OLNameSpace As Object = olFolder.Application.GetNamespace("MAPI")
            ' The count is taken once, before any item is added. The read pass covers only items
            ' that existed at the start, and the progress bar is sized from this number.
            Dim int_CountOLContact As Integer = olFolder.Items.Count
            Log("Kontakte vorbereiten")
            ' Reporting interval: every Nth item refreshes the UI and checks for cancel. It is
            ' computed once for the read pass and again for the contact loop.
            Dim N As Integer

            'ContactList abfragen
            cl = Nothing
            ' The first checked option wins: all contacts, then the current lookup, then the
            ' current contact, and otherwise the group chosen in comboGroup.
            If Me.optAllContacts.Checked = True Then
                cl = AM.AppFramework.Contacts.GetContacts(Nothing)
            ElseIf Me.optCurrentLookUp.Checked = True Then
                ' The list shown in Act is used as it is, so its size and order decide how many
                ' contacts the loop writes and in which order.
                cl = ACTAPP.ApplicationState.CurrentContactList
            ElseIf Me.optCurrentContact.Checked = True Then
                ' The single current contact is wrapped in a ContactList, so the same loop below
                ' handles it and runs once.
                cl = AM.AppFramework.Contacts.GetContactAsContactList(ACTAPP.ApplicationState.CurrentContact)
            Else
                ' Group mode needs a chosen group. The message is in German or English depending
                ' on the Act language.
                If Me.comboGroup.Text = "" Then
                    ' Only German gets the German text. Dutch, French, Spanish and any other
                    ' language see the English message.
                    If AM.GetLanguage = enumActVersion.German Then
                        MsgBox("Bitte wählen Sie eine Gruppe aus.", MsgBoxStyle.Exclamation, Me.Text)
                    Else
                        MsgBox("Please choose a group.", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                    ' Leaves before the progress bar starts, so nothing needs closing. The
                    ' settings already copied to Config stay there.
                    Exit Sub
                End If
                Try
                    ' If the group cannot be resolved, cl stays Nothing and the next check ends
                    ' the run quietly.
                    cl = AM.GetGroupByID(CType(Me.comboGroup.SelectedValue, Guid)).GetContacts(Nothing)
                Catch ex As Exception
                End Try
            End If

            ' Checked before the progress bar is started, so leaving here needs no progress
            ' cleanup.
            If cl Is Nothing Then Exit Sub
            ' Taken once for the progress total, which counts one unit per existing Outlook item
            ' plus step_count per Act contact. Example: 200 Outlook items and 50 contacts give 200
            ' + 50 * 16 = 1000 units.
            Dim int_ActContactCount As Integer = cl.Count
            ' Progress units added per Act contact in the transfer loop.
            Dim step_count As Integer = 16

            'Progress starten für progbar und loopdurchläufe erfassen... 
            Me.Progbar_Init(0, int_CountOLContact + (int_ActContactCount * step_count))


            'Bereits bestehende ACT-Termine löschen
            Try
                ' Counts only deletions that succeeded, in both folders. It is logged once after
                ' the cleanup and does not go into the summary.
                Dim int_NumDeleted As Integer = 0
                ' Markers 101 to 105 cover the calendar walk and 500 to 505 the task walk. The
                ' Catch at the end of this block shows the last one reached.
                int_Step = 101 'markierung für exceptionhandling
                ' Old exported items are removed only under the same condition that guards the
                ' activity export further down. The collections fetched here (olCollAppointments,
                ' olCollTasks) are also the ones new items are added to later, and they are only
                ' assigned inside this block.
                If Logic.Config.AddActivities And Logic.OutlookFoldersActivities.Count > 0 Then
                    Log("Alle Act Tätigkeiten löschen (wenn gewünscht)")
                    Me.ShowStatus(AppStr.StatusMsg.RemoveOldActivities)
                    int_Step = 102 'markierung für exceptionhandling

                    ' The Items of the folder from GetActivitiesFolder are walked here and kept in
                    ' olCollAppointments, which later receives the new birthday and calendar
                    ' items.
                    olCollAppointments = GetActivitiesFolder.Folder.Items

                    ' Go backwards from Count to 1. Outlook Items are 1-based, and deleting an
                    ' item moves every later item down one index. Going forwards would skip the
                    ' item after each deletion.
                    For int_CountOlItem As Long = olCollAppointments.Count To 1 Step -1
                        int_Step = 103 'markierung für exceptionhandling
                        Try
                            olAppointmentItem = olCollAppointments(int_CountOlItem)
                            ' An index that yields Nothing is passed over without a log line.
                            If Not olAppointmentItem Is Nothing Then
                                ' Items that are not AppointmentItem objects are kept and not
                                ' counted.
                                If TypeOf olAppointmentItem Is Microsoft.Office.Interop.Outlook.AppointmentItem Then

                                    ' Only items whose Categories equals exactly "<Act!>" are
                                    ' deleted. That is the tag put on every birthday, task and
                                    ' calendar item exported below. Items the user created are
                                    ' never touched, and so are items where more categories were
                                    ' added next to the tag, because the comparison is on the
                                    ' whole string.
                                    If olAppointmentItem.Categories = "<Act!>" Then
                                        int_Step = 104 'markierung für exceptionhandling
                                        Try
                                            ' A failing Delete is ignored and not counted, and the
                                            ' walk goes on with the next lower index.
                                            olAppointmentItem.Delete()
                                            int_NumDeleted = int_NumDeleted + 1
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    int_Step = 105 'markierung für exceptionhandling
                                End If
                            End If
                        Catch ex As Exception
                            ' Any error reading or testing the item lands here, and the item is
                            ' left where it is.
                            Log("Kein Act Appointment")
                        End Try
                        Try
                            ' Release the wrapper for each item right away, so the loop does not
                            ' keep one live COM reference per item. The Try absorbs
                            ' ReleaseComObject failing when the variable is Nothing.
                            Marshal.ReleaseComObject(olAppointmentItem)
                        Catch ex2 As Exception
                        End Try
                    Next

                    ' Drops the reference to the last appointment walked before the forced
                    ' collection.
                    olAppointmentItem = Nothing
                    ' Force a collection so the released wrappers are cleaned up before the task
                    ' folder is walked.
                    GC.Collect()


                    int_Step = 500 'markierung für exceptionhandling
                    ' The Items of the folder from GetTaskFolder are kept in olCollTasks, which
                    ' later receives the exported tasks. Like olCollAppointments, it is only
                    ' assigned inside this condition.
                    olCollTasks = GetTaskFolder.Folder.Items
                    ' Backwards for the same reason as the appointment loop: deleting shifts the
                    ' later indexes.
                    For int_CountOlTask As Long = olCollTasks.Count To 1 Step -1
                        int_Step = 503 'markierung für exceptionhandling
                        Try
                            ' The item is fetched by index up to three times here: once for this
                            ' test, once for the type test and once for the assignment. Each fetch
                            ' is its own COM call.
                            If Not olCollTasks(int_CountOlTask) Is Nothing Then

                                ' Only TaskItem objects are checked. Other item types in the task
                                ' folder are left alone.
                                If TypeOf olCollTasks(int_CountOlTask) Is Microsoft.Office.Interop.Outlook.TaskItem Then
                                    olTaskItem = olCollTasks(int_CountOlTask)

                                    ' The same exact "<Act!>" comparison as in the calendar
                                    ' decides whether the task is deleted.
                                    If olTaskItem.Categories = "<Act!>" Then
                                        int_Step = 504 'markierung für exceptionhandling
                                        Try
                                            olTaskItem.Delete()
                                            int_NumDeleted = int_NumDeleted + 1
                                        Catch ex As Exception
                                        End Try

                                    End If
                                    int_Step = 505 'markierung für exceptionhandling
                                End If
                            End If
                        Catch ex As Exception
                            Log("Kein Act Task")
                        End Try
                        Try
                            ' Failures are ignored, for example when olTaskItem is still Nothing
                            ' because no task has been assigned yet.
                            Marshal.ReleaseComObject(olTaskItem)
                        Catch ex As Exception
                        End Try
                    Next

                End If

                ' With AddActivities off or no activity folders, the condition above is skipped
                ' and this logs 0.
                Log(int_NumDeleted & " gelöscht.")
                int_Step = 706 'markierung für exceptionhandling

            Catch ex As Exception
                ' A failure while deleting old items is shown with its step marker, but the export
                ' goes on with the contacts.
                MsgBox("#Alle Act Tätigkeiten löschen->" & int_Step & " -> " & ex.Message)
            End Try

            ' Collects the wrappers released in the cleanup before the contact folder is read.
            GC.Collect()

            'alle act kontakte aufnehemn um diese später wiederzufinden
            'Key = Organizational Number, Value = Array{Index, Entry}
            int_Step = 107 'markierung für exceptionhandling
            ' The read pass and every contact write depend on AddContacts. With it off, each
            ' contact in the loop only goes through the activity part.
            If Logic.Config.AddContacts Then
                Try
                    Log("Alle Act Kontakte merken")
                    Me.ShowStatus(AppStr.StatusMsg.ReadExistingContacts)
                    ' olColl is the contact folder's Items. The same object is used later for
                    ' olColl.Add and for fetching an item by its stored index.
                    olColl = olFolder.Items
                    ' Refresh the UI and check for cancel about 150 times in total, not on every
                    ' item. Example: 3000 items give N = 20, so every 20th item. Below 150 items
                    ' the integer division gives 0, which is raised to 1 so Mod never divides by
                    ' zero.
                    N = int_CountOLContact \ 150
                    If N < 1 Then N = 1


                    ' Outlook collections are 1-based, hence 1 to Count.
                    For int_Index = 1 To int_CountOLContact
                        ' Every item is logged, not only every Nth one, so the log grows by one
                        ' line per Outlook item.
                        Log("Kontakt " & int_Index & "/" & int_CountOLContact & " : " & int_Index.ToString)
                        int_Step = 108 'markierung für exceptionhandling
                        ' One progress unit per Outlook item, matching the first part of the total
                        ' given to Progbar_Init.
                        Me.Progbar_Add(1)

                        'resultat der mail in gui anzeigen usw
                        If int_Index Mod N = 0 Or int_Index = int_CountOLContact Or int_Index = 1 Then
                            ' DoEvents lets pending UI messages run, such as a click on the break
                            ' button. The flag checked next is Logic.BreakPressed.
                            Application.DoEvents()

                            int_Step = 109 'markierung für exceptionhandling
                            If Logic.BreakPressed Then
                                ' Reset the flag before asking. Answering No continues the run,
                                ' and a later click on the break button can be seen again.
                                Logic.BreakPressed = False
                                ' On Yes the run stops at once. Items already saved in Outlook
                                ' stay there; nothing is rolled back.
                                If clsLog.Show(AppStr.Request.TransCancel, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    int_Step = 118 'markierung für exceptionhandling
                                    ' The progress bar is closed here because the Return below
                                    ' skips the Progbar_Close and the summary at the end of the
                                    ' method.
                                    Me.Progbar_Close()
                                    int_Step = 119 'markierung für exceptionhandling
                                    clsLog.Show(AppStr.HintMsg.Break, MsgBoxStyle.Information)
                                    'progressbar deaktivieren
                                    int_Step = 120 'markierung für exceptionhandling
                                    Return
                                End If
                            End If
                        End If

                        int_Step = 110 'markierung für exceptionhandling
                        Try

                            If Not olColl(int_Index) Is Nothing Then
                                int_Step = 111 'markierung für exceptionhandling
                                Try
                                    'einlesen bestehender kontakte in hashtable 
                                    'prüfen ob kontakt existiert
                                    OrgObjItem = olColl(int_Index)
                                    int_Step = 112 'markierung für exceptionhandling
                                    ' An item that has no OrganizationalIDNumber property throws
                                    ' on this late-bound access and is skipped by the empty Catch
                                    ' below.
                                    If Not OrgObjItem.OrganizationalIDNumber Is Nothing Then

                                        int_Step = 113 'markierung für exceptionhandling
                                        Log("Org " & OrgObjItem.OrganizationalIDNumber)
                                        ' Only contact items whose OrganizationalIDNumber passes
                                        ' IsIDKey count as earlier exports. The key stored is the
                                        ' Act contact ID with the OrgIdAddOn prefix cut off, so it
                                        ' matches c.ID.ToString at the lookup further down.
                                        If Logic.IsIDKey(OrgObjItem.OrganizationalIDNumber) Then
                                            Try
                                                ' Hashtable.Add throws on a key that is already
                                                ' present. When two Outlook items carry the same Act
                                                ' ID, the first one read wins and the others are
                                                ' only logged. They are never updated.
                                                htblOLKeys.Add(OrgObjItem.OrganizationalIDNumber.Substring(AppStr.Logic.OrgIdAddOn.Length), New OLEntry(int_Index, OrgObjItem.EntryID))
                                            Catch ex As Exception
                                                'doppelter eintrag?
                                                Log("### Doppelter Index -> " & OrgObjItem.OrganizationalIDNumber.Substring(AppStr.Logic.OrgIdAddOn.Length))
                                            End Try
                                        End If
                                        int_Step = 114 'markierung für exceptionhandling
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        Catch ex As Exception
                            ' Reached when fetching the item by index fails. The step number shows
                            ' whether it failed before or after the ID test.
                            Log("## Vergleich ContactItem->" & int_Step & " " & ex.Message)
                        End Try
                        int_Step = 115 'markierung für exceptionhandling
                        Try
                            ' Releases the wrapper of the item just read. When OrgObjItem is still
                            ' Nothing, or the wrapper was already released, the error is absorbed.
                            Marshal.ReleaseComObject(OrgObjItem)
                        Catch ex As Exception
                        End Try
                    Next
                    int_Step = 116 'markierung für exceptionhandling


                Catch ex As Exception
                    ' A failure outside the per-item Try blocks ends the read pass. Contacts
                    ' already read stay in htblOLKeys, and the transfer goes on with them.
                    Log(int_Step & " -> " & ex.Message)
                    MsgBox(int_Step & " -> " & ex.Message)
                End Try
            End If

            GC.Collect() 'Cleanup speicher nach org lesen


            'durchfrühren des kontakttransfers
            int_Step = 117 'markierung für exceptionhandling
            Log("Act Kontakte übertragen")
            Me.ShowStatus(AppStr.StatusMsg.TransferActData)
            ' 1-based position of the current Act contact, used for the log and for the every-Nth
            ' check.
            Dim int_ContactNumber As Integer = 0

            'hier vorbereitung
            N = cl.Count \ 100
            ' Example: 250 contacts give N = 2, so every second contact refreshes the UI. Fewer
            ' than 100 contacts give 0, which is raised to 1.
            If N < 1 Then
                N = 1
            End If
            ' Each pass writes one Outlook contact when AddContacts is set, and then the contact's
            ' activities when AddActivities is set. An exception that escapes the inner Try blocks
            ' reaches the outer Catch and ends the loop for all remaining contacts.
            For Each c As Contacts.Contact In cl
                int_ContactNumber = int_ContactNumber + 1
                ' Reset per contact, so a Body mapping from the previous contact is not added in
                ' front of this one.
                myTempBody = ""
                Log("Kontaktdurchlauf " & int_ContactNumber & "/" & cl.Count & " : " & c.ID.ToString)
                'progressbar fortführen
                int_Step = 1 'markierung für exceptionhandling
                ' The full step_count is added at the start of each contact, so the bar moves by
                ' 16 whether or not fields, notes or activities are written.
                Me.Progbar_Add(step_count)

                'resultat der mail in gui anzeigen usw
                If int_ContactNumber = 1 Or int_ContactNumber = cl.Count Or int_ContactNumber Mod N = 0 Then
                    Application.DoEvents()
                    If Logic.BreakPressed Then
                        int_Step = 2 'markierung für exceptionhandling
                        Logic.BreakPressed = False
                        ' Answering No continues with the current contact, because the flag was
                        ' already reset.
                        If clsLog.Show(AppStr.Request.TransCancel, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            int_Step = 3 'markierung für exceptionhandling
                            Me.Progbar_Close()
                            int_Step = 4 'markierung für exceptionhandling
                            'hier noch die erstellten usw anzeigen
                            clsLog.Show(AppStr.HintMsg.Break & int_NumUpdated.ToString & AppStr.HintMsg.Done2 & int_NumCreated.ToString & AppStr.HintMsg.Done3, MsgBoxStyle.Information)
                            ' Leaves without the final summary and without resetting the status
                            ' text. The counts so far appear only in the cancel message.
                            Return
                        End If
                    End If
                End If

                'hier code für eintragen der kontaktdaten
                Dim myPreviousBody As String = String.Empty

                int_Step = 5 'markierung für exceptionhandling
                'pruefen ob kontakt existiert
                If Logic.Config.AddContacts Then

                    ' Reset before the lookup so that a failed lookup does not carry the previous
                    ' contact's field index.
                    int_Index = -1
                    Dim ole As OLEntry = Nothing
                    Try
                        ' ContainsKey is checked first, so a contact with no earlier export leaves
                        ' ole as Nothing and takes the create branch.
                        If htblOLKeys.ContainsKey(c.ID.ToString) Then
                            ole = htblOLKeys(c.ID.ToString)
                        End If
                    Catch ex As Exception
                    End Try
                    ' The lookup key is c.ID.ToString, the same text that was stored from
                    ' OrganizationalIDNumber after the prefix was cut off.
                    Log("Check Existing " & c.ID.ToString)
                    If ole Is Nothing Then
                        'kontakt existiert nicht
                        'einen neuen eintrag erstellen und befüllen
                        Log("New Record 1")
                        int_Step = 6 'markierung für exceptionhandling
                        ' int_NumCreated counts newly created Outlook items, and int_NumUpdated
                        ' counts items found again and updated. Both feed the final summary
                        ' message.
                        int_NumCreated = int_NumCreated + 1
                        ' Add on the contact folder's Items makes a new contact item. It is only
                        ' stored in Outlook when Save is called near the end of this contact.
                        CItem = olColl.Add
                        ' Both variables are set, so the field code always works on OrgObjItem
                        ' while the update branch tests CItem for Nothing.
                        OrgObjItem = CItem
                        ' Prefix plus Act contact ID is what the read pass above keys on. Without
                        ' it the next run would not recognise this item and would create a second
                        ' copy.
                        OrgObjItem.OrganizationalIDNumber = AppStr.Logic.OrgIdAddOn & c.ID.ToString
                    Else
                        int_Step = 7 'markierung für exceptionhandling
                        Log("Update Record")
                        int_Step = 9 'markierung für exceptionhandling
                        ' Counted as updated once a stored entry exists. If both lookups then fail
                        ' and a new item is made below, int_NumCreated grows as well.
                        int_NumUpdated = int_NumUpdated + 1

                        ' Cleared so the test below can tell whether either lookup produced an
                        ' item.
                        CItem = Nothing
                        Try
                            Log("x " & ole.ToString)
                            ' ole.Index is the 1-based position recorded during the read pass.
                            CItem = olColl(ole.Index)
                            OrgObjItem = CItem

                            ' The index stored while reading can point at a different item by now,
                            ' for example after items were added or deleted. The
                            ' OrganizationalIDNumber is checked again, and only on a mismatch is
                            ' the item fetched by EntryID. EntryID does not depend on position.
                            If OrgObjItem.OrganizationalIDNumber <> AppStr.Logic.OrgIdAddOn & c.ID.ToString Then
                                'eintrag checken und falls gleich ok sonst neu suchen
                                Log(">>> Get with EntryID")
                                ' GetItemFromID needs the folder's StoreID. An EntryID that no
                                ' longer resolves throws, which is caught below and leaves CItem
                                ' as Nothing.
                                CItem = OLNameSpace.GetItemFromID(ole.EntryID, olFolder.StoreID)
                                OrgObjItem = CItem
                            End If
                        Catch ex As Exception
                            Log("#9x-> " & ex.Message)
                        End Try
                        ' Both lookups failed, for example because the item was deleted in
                        ' Outlook. A fresh item with the ID mark is created, so the contact is
                        ' still exported and the next run finds it.
                        If CItem Is Nothing Then
                            Log("New Record 2")
                            int_Step = 8 'markierung für exceptionhandling

                            int_NumCreated = int_NumCreated + 1
                            CItem = olColl.Add
                            OrgObjItem = CItem
                            OrgObjItem.OrganizationalIDNumber = AppStr.Logic.OrgIdAddOn & c.ID.ToString
                        End If

                        If Not OrgObjItem Is Nothing Then
                            If Not OrgObjItem.Body Is Nothing Then
                                int_Step = 10 'markierung für exceptionhandling
                                myPreviousBody = OrgObjItem.Body
                            End If
                        End If

                    End If

                    int_Step = 11 'markierung für exceptionhandling
                    ' OrgObjItem is Nothing here only when no item could be created or fetched.
                    ' The field writes, body and save are then skipped, and one line is logged.
                    If Not OrgObjItem Is Nothing Then
                        If myResetFirst = False Then

                            int_Index = 0
                            Try
                                int_Step = 12 'markierung für exceptionhandling
                                Log(">>>>>Kontaktdaten")
                                ' Every assignment in this With is late-bound on the Outlook
                                ' contact. After FullName the blocks follow the Outlook property
                                ' names roughly alphabetically, so parts such as FirstName and
                                ' LastName are set after FullName.
                                With OrgObjItem
                                    int_Step = 13 'markierung für exceptionhandling
                                    Try
                                        ' The contact's name is logged before its fields, so the
                                        ' field log lines that follow can be tied to it.
                                        Log("Kontaktname -> " & c.FullName)
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        ' Pattern for every field below: ActIndex < 0 means the
                                        ' Outlook property has no mapping and is left as it is.
                                        ' Each field has its own Try, so one failing conversion
                                        ' only logs the field name and the remaining fields are
                                        ' still written.
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.FullName).ActIndex
                                        ' Example: if the grid links the Outlook FullName to the
                                        ' Act field at position 3 of Logic.ActFields, ActIndex is
                                        ' 3 and ActFields(3) supplies the field name and type. An
                                        ' unlinked row gives -1, and the property is skipped.
                                        If int_Index >= 0 Then
                                            ' ConvertToString gets the framework, the contact, the
                                            ' Act field name and its type name, and returns the
                                            ' text that is assigned.
                                            .FullName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                            Log("FullName-> " & .FullName)
                                        End If
                                    Catch ex As Exception
                                        Log("FullName")
                                    End Try

                                    Try
                                        int_Step = 101 'markierung für exceptionhandling
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Account).ActIndex
                                        If int_Index >= 0 Then
                                            .Account = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Account")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Anniversary).ActIndex
                                        If int_Index >= 0 Then
                                            ' Date, gender and boolean fields go through their own
                                            ' converters on the raw field value (c.Fields with
                                            ' True), not through ConvertToString.
                                            .Anniversary = Logic.ConvertToDate(c.Fields(Logic.ActFields(int_Index).FieldName, True), Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Anniversary")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.AssistantName).ActIndex
                                        If int_Index >= 0 Then
                                            .AssistantName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("AssistantName")
                                    End Try

                                    int_Step = 14 'markierung für exceptionhandling
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.AssistantTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            ' Slashes in phone numbers become hyphens, for example
                                            ' "089/12345" becomes "089-12345". The same
                                            ' replacement is used for every telephone and fax
                                            ' field below.
                                            .AssistantTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("AssistantTelephoneNumber-> " & .AssistantTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("AssistantTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BillingInformation).ActIndex
                                        If int_Index >= 0 Then
                                            .BillingInformation = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BillingInformation")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Birthday).ActIndex
                                        If int_Index >= 0 Then
                                            ' This sets the contact's Birthday property from the
                                            ' mapping. The yearly birthday appointment further
                                            ' down is separate and reads Config.ActBirthdateField
                                            ' instead.
                                            Log("Add Birthday From Mapping")
                                            .Birthday = Logic.ConvertToDate(c.Fields(Logic.ActFields(int_Index).FieldName, True), Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Birthday")
                                    End Try

                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Body).ActIndex
                                        If int_Index >= 0 Then
                                            ' The mapped Body field is not written here. It is
                                            ' kept in myTempBody and put in front of the notes and
                                            ' history text after those have been built.
                                            myTempBody = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Body")
                                    End Try

                                    int_Step = 15 'markierung für exceptionhandling
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Business2TelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .Business2TelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("Business2TelephoneNumber-> " & .Business2TelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("Business2TelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessAddress).ActIndex
                                        If int_Index >= 0 Then
                                            ' The whole business address and its parts below are
                                            ' mapped independently. Each mapped one is written in
                                            ' the order shown.
                                            .BusinessAddress = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessAddress")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessAddressCity).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessAddressCity = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessAddressCity")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessAddressCountry).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessAddressCountry = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessAddressCountry")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessAddressPostalCode).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessAddressPostalCode = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessAddressPostalCode")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessAddressPostOfficeBox).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessAddressPostOfficeBox = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessAddressPostOfficeBox")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessAddressState).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessAddressState = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessAddressState")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessAddressStreet).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessAddressStreet = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessAddressStreet")
                                    End Try

                                    int_Step = 16 'markierung für exceptionhandling
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessFaxNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessFaxNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("BusinessFaxNumber-> " & .BusinessFaxNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessFaxNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessHomePage).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessHomePage = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessHomePage")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.BusinessTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .BusinessTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("BusinessTelephoneNumber-> " & .BusinessTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("BusinessTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.CallbackTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .CallbackTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("CallbackTelephoneNumber-> " & .CallbackTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("CallbackTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.CarTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .CarTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("CarTelephoneNumber-> " & .CarTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("CarTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Categories).ActIndex
                                        If int_Index >= 0 Then
                                            ' Categories on the contact comes only from the
                                            ' mapping. The "<Act!>" tag used for cleanup is put
                                            ' only on appointments and tasks, never on contacts.
                                            .Categories = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Categories")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Children).ActIndex
                                        If int_Index >= 0 Then
                                            .Children = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Children")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.CompanyMainTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .CompanyMainTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("CompanyMainTelephoneNumber-> " & .CompanyMainTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("CompanyMainTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.CompanyName).ActIndex
                                        If int_Index >= 0 Then
                                            .CompanyName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        ' Unlike the other fields, this block logs the exception
                                        ' text before the field name.
                                        Log(ex.Message & "-CompanyName")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.ComputerNetworkName).ActIndex
                                        If int_Index >= 0 Then
                                            .ComputerNetworkName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("ComputerNetworkName")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.CustomerID).ActIndex
                                        If int_Index >= 0 Then
                                            .CustomerID = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("CustomerID")
                                    End Try
                                    int_Step = 17 'markierung für exceptionhandling
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Department).ActIndex
                                        If int_Index >= 0 Then
                                            .Department = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Department")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Email1Address).ActIndex
                                        If int_Index >= 0 Then
                                            ' E-mail addresses are written as converted, without
                                            ' the slash replacement used for phone and fax
                                            ' numbers.
                                            .Email1Address = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Email1Address")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Email2Address).ActIndex
                                        If int_Index >= 0 Then
                                            .Email2Address = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Email2Address")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Email3Address).ActIndex
                                        If int_Index >= 0 Then
                                            .Email3Address = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Email3Address")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.FirstName).ActIndex
                                        If int_Index >= 0 Then
                                            ' Set after FullName, so when both FullName and the
                                            ' name parts are mapped, the parts are written last.
                                            .FirstName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("FirstName")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.FTPSite).ActIndex
                                        If int_Index >= 0 Then
                                            .FTPSite = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("FTPSite")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Gender).ActIndex
                                        If int_Index >= 0 Then
                                            ' Gender goes through ConvertToGender with the field's
                                            ' type name, which turns the Act value into the value
                                            ' assigned to Gender.
                                            .Gender = Logic.ConvertToGender(c.Fields(Logic.ActFields(int_Index).FieldName, True), Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Gender")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.GovernmentIDNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .GovernmentIDNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("GovernmentIDNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Hobby).ActIndex
                                        If int_Index >= 0 Then
                                            .Hobby = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Hobby")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Home2TelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .Home2TelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("Home2TelephoneNumber-> " & .Home2TelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("Home2TelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeAddress).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeAddress = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeAddress")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeAddressCity).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeAddressCity = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeAddressCity")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeAddressCountry).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeAddressCountry = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeAddressCountry")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeAddressPostalCode).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeAddressPostalCode = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeAddressPostalCode")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeAddressPostOfficeBox).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeAddressPostOfficeBox = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeAddressPostOfficeBox")
                                    End Try
                                    int_Step = 18 'markierung für exceptionhandling
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeAddressState).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeAddressState = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeAddressState")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeAddressStreet).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeAddressStreet = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeAddressStreet")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeFaxNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeFaxNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("HomeFaxNumber-> " & .HomeFaxNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeFaxNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.HomeTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .HomeTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("HomeTelephoneNumber-> " & .HomeTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("HomeTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.IMAddress).ActIndex
                                        If int_Index >= 0 Then
                                            .IMAddress = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("IMAddress")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.InternetFreeBusyAddress).ActIndex
                                        If int_Index >= 0 Then
                                            .InternetFreeBusyAddress = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("InternetFreeBusyAddress")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.ISDNNumber).ActIndex
                                        If int_Index >= 0 Then
                                            ' ISDN, telex and TTY/TDD numbers also get the slash
                                            ' replacement, but unlike the other numbers their
                                            ' result is not logged.
                                            .ISDNNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                        End If
                                    Catch ex As Exception
                                        Log("ISDNNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.JobTitle).ActIndex
                                        If int_Index >= 0 Then
                                            .JobTitle = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("JobTitle")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Journal).ActIndex
                                        If int_Index >= 0 Then
                                            ' Journal, NoAging and UnRead take Boolean values,
                                            ' produced by ConvertToBoolean from the raw field
                                            ' value.
                                            .Journal = Logic.ConvertToBoolean(c.Fields(Logic.ActFields(int_Index).FieldName, True), Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Journal")
                                    End Try

                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Language).ActIndex
                                        If int_Index >= 0 Then
                                            .Language = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Language")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.LastName).ActIndex
                                        If int_Index >= 0 Then
                                            .LastName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("LastName")
                                    End Try

                                    ' int_Step only moves between groups of fields. A failing
                                    ' field is logged by name in its own Catch, so these markers
                                    ' matter only for errors that reach the "1->" Catch.
                                    int_Step = 19 'markierung für exceptionhandling
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MailingAddress).ActIndex
                                        If int_Index >= 0 Then
                                            .MailingAddress = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("MailingAddress")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MailingAddressCity).ActIndex
                                        If int_Index >= 0 Then
                                            .MailingAddressCity = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("MailingAddressCity")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MailingAddressCountry).ActIndex
                                        If int_Index >= 0 Then
                                            .MailingAddressCountry = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("MailingAddressCountry")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MailingAddressPostalCode).ActIndex
                                        If int_Index >= 0 Then
                                            .MailingAddressPostalCode = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("MailingAddressPostalCode")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MailingAddressPostOfficeBox).ActIndex
                                        If int_Index >= 0 Then
                                            .MailingAddressPostOfficeBox = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("MailingAddressPostOfficeBox")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MailingAddressState).ActIndex
                                        If int_Index >= 0 Then
                                            .MailingAddressState = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("MailingAddressState")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MailingAddressStreet).ActIndex
                                        If int_Index >= 0 Then
                                            .MailingAddressStreet = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("MailingAddressStreet")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.ManagerName).ActIndex
                                        If int_Index >= 0 Then
                                            .ManagerName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("ManagerName")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MiddleName).ActIndex
                                        If int_Index >= 0 Then
                                            .MiddleName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("MiddleName")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Mileage).ActIndex
                                        If int_Index >= 0 Then
                                            .Mileage = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Mileage")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.MobileTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .MobileTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("MobileTelephoneNumber-> " & .MobileTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("MobileTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.NickName).ActIndex
                                        If int_Index >= 0 Then
                                            .NickName = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("NickName")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.NoAging).ActIndex
                                        If int_Index >= 0 Then
                                            .NoAging = Logic.ConvertToBoolean(c.Fields(Logic.ActFields(int_Index).FieldName, True), Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("NoAging")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OfficeLocation).ActIndex
                                        If int_Index >= 0 Then
                                            .OfficeLocation = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("OfficeLocation")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherAddress).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherAddress = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherAddress")
                                    End Try
                                    int_Step = 20 'markierung für exceptionhandling
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherAddressCity).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherAddressCity = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherAddressCity")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherAddressCountry).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherAddressCountry = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherAddressCountry")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherAddressPostalCode).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherAddressPostalCode = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherAddressPostalCode")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherAddressPostOfficeBox).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherAddressPostOfficeBox = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherAddressPostOfficeBox")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherAddressState).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherAddressState = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherAddressState")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherAddressStreet).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherAddressStreet = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherAddressStreet")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherFaxNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherFaxNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("OtherFaxNumber-> " & .OtherFaxNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherFaxNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.OtherTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .OtherTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("OtherTelephoneNumber-> " & .OtherTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("OtherTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.PagerNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .PagerNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("PagerNumber-> " & .PagerNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("PagerNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.PersonalHomePage).ActIndex
                                        If int_Index >= 0 Then
                                            .PersonalHomePage = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("PersonalHomePage")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.PrimaryTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .PrimaryTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("PrimaryTelephoneNumber-> " & .PrimaryTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("PrimaryTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Profession).ActIndex
                                        If int_Index >= 0 Then
                                            .Profession = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Profession")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.RadioTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .RadioTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                            Log("RadioTelephoneNumber-> " & .RadioTelephoneNumber)
                                        End If
                                    Catch ex As Exception
                                        Log("RadioTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.ReferredBy).ActIndex
                                        If int_Index >= 0 Then
                                            .ReferredBy = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("ReferredBy")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Spouse).ActIndex
                                        If int_Index >= 0 Then
                                            .Spouse = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Spouse")
                                    End Try
                                    int_Step = 21 'markierung für exceptionhandling
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Subject).ActIndex
                                        If int_Index >= 0 Then
                                            .Subject = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Subject")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Suffix).ActIndex
                                        If int_Index >= 0 Then
                                            .Suffix = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Suffix")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.TelexNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .TelexNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                        End If
                                    Catch ex As Exception
                                        Log("TelexNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.Title).ActIndex
                                        If int_Index >= 0 Then
                                            .Title = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("Title")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.TTYTDDTelephoneNumber).ActIndex
                                        If int_Index >= 0 Then
                                            .TTYTDDTelephoneNumber = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType).Replace("/", "-")
                                        End If
                                    Catch ex As Exception
                                        Log("TTYTDDTelephoneNumber")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.UnRead).ActIndex
                                        If int_Index >= 0 Then
                                            .UnRead = Logic.ConvertToBoolean(c.Fields(Logic.ActFields(int_Index).FieldName, True), Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("UnRead")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.User1).ActIndex
                                        If int_Index >= 0 Then
                                            ' User1 to User4 are each written from their own
                                            ' mapping, and any of them can be left unmapped.
                                            .User1 = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("User1")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.User2).ActIndex
                                        If int_Index >= 0 Then
                                            .User2 = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("User2")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.User3).ActIndex
                                        If int_Index >= 0 Then
                                            .User3 = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("User3")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.User4).ActIndex
                                        If int_Index >= 0 Then
                                            .User4 = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("User4")
                                    End Try
                                    Try
                                        int_Index = Logic.OutlookFields.ObjFromFieldName(AppStr.Ol.Cls.WebPage).ActIndex
                                        If int_Index >= 0 Then
                                            .WebPage = Logic.ConvertToString(fw, c, Logic.ActFields(int_Index).FieldName, Logic.ActFields(int_Index).strType)
                                        End If
                                    Catch ex As Exception
                                        Log("WebPage")
                                    End Try

                                End With
                                int_Step = 22 'markierung für exceptionhandling
                            Catch ex As Exception
                                ' Only errors outside the per-field Try blocks reach here. The
                                ' remaining fields of the With block are then not written, but
                                ' notes, body and save still follow.
                                Log("1->" & ex.Message)
                            End Try

                            int_Step = 23 'markierung für exceptionhandling
                            ' Notes and history for this contact are collected in this string. It
                            ' starts empty for every contact and becomes the body below.
                            Dim strNotesAndHistories As String = String.Empty
                            'wenn gewünscht notizen abarbeiten
                            If Logic.Config.AddNotes Then
                                int_Step = 24 'markierung für exceptionhandling
                                ' Newest notes first. This order makes the "last X notes" limit
                                ' below keep the most recent ones.
                                Dim SortCriteria() As Notes.NoteSortCriteria = {New Notes.NoteSortCriteria(fw.Notes.GetFieldDescriptor("DISPLAYDATE"), System.ComponentModel.ListSortDirection.Descending)}
                                Dim strNoteText As String
                                ' Counts every note read, whether or not it passes the date test,
                                ' so the udNotes limit counts from the newest note.
                                Dim int_CountNote As Integer = 0
                                ' Notes of contact c, ordered by the descending display date set
                                ' in SortCriteria.
                                nl = fw.Notes.GetNotes(SortCriteria, c)
                                For Each nO In nl
                                    int_CountNote = int_CountNote + 1
                                    int_Step = 25 'markierung für exceptionhandling
                                    ' With chkLastNotes checked, every note passes regardless of
                                    ' date and the count limit below decides. Otherwise only notes
                                    ' on or after DateNotes are taken, and the loop runs through
                                    ' all notes.
                                    If nO.DisplayDate >= Logic.Config.DateNotes Or Me.chkLastNotes.Checked = True Then
                                        int_Step = 26 'markierung für exceptionhandling
                                        ' Text starting with "{\" is treated as RTF. It is loaded
                                        ' into the hidden RichTextBox and its plain Text is taken.
                                        ' rtbConvert is reused for every conversion.
                                        If nO.NoteText.StartsWith("{\") Then
                                            ' Setting Rtf replaces the box's whole content, so the
                                            ' Text read next holds only this note.
                                            rtbConvert.Rtf = nO.NoteText
                                            strNoteText = rtbConvert.Text
                                        Else
                                            strNoteText = nO.NoteText
                                        End If
                                        int_Step = 27 'markierung für exceptionhandling
                                        ' NoteSeparator goes between entries, never before the
                                        ' first. Example: "date1: text1" + NoteSeparator + "date2:
                                        ' text2".
                                        If strNotesAndHistories.Length > 0 Then
                                            ' Each note reads "display date: text", and
                                            ' DisplayDate.ToString uses the current culture's
                                            ' format.
                                            strNotesAndHistories = strNotesAndHistories & AppStr.Logic.NoteSeparator & nO.DisplayDate.ToString & ": " & strNoteText
                                        Else
                                            'erste id
                                            strNotesAndHistories = strNotesAndHistories & nO.DisplayDate.ToString & ": " & strNoteText
                                        End If
                                        int_Step = 28 'markierung für exceptionhandling
                                        ' Only the attachment's file name is added, on its own
                                        ' line. The file itself is not copied.
                                        If nO.HasAttachment = True Then
                                            'Attachment adden
                                            strNotesAndHistories = strNotesAndHistories & vbCrLf & nO.Attachment.FileName
                                        End If
                                    End If
                                    ' Stop after udNotes notes. Example: udNotes = 5 keeps the
                                    ' five newest notes.
                                    If Me.chkLastNotes.Checked = True And int_CountNote = Me.udNotes.Value Then
                                        ' Leaves only the note loop. Histories are still read
                                        ' below when AddHistories is set.
                                        Exit For
                                    End If
                                Next
                            End If

                            ' AddHistories comes from Config, while the "last X" switch and count
                            ' are read from chkLastHistories and udHistory on the form.
                            If Logic.Config.AddHistories Then
                                'history wennn gewünscht einfügen
                                Log(">>>History")
                                ' The line of plus signs separates notes from history and is added
                                ' only when some note text was collected.
                                If strNotesAndHistories <> "" Then
                                    ' Example: with "date: note" already collected, the text gets
                                    ' a blank line, the plus line and a line break. The first
                                    ' history entry then still starts with NoteSeparator, because
                                    ' the text is no longer empty.
                                    strNotesAndHistories = strNotesAndHistories & vbCrLf & vbCrLf & "++++++++++++++++++++++++++++++++++++++++++++++++++++++" & vbCrLf
                                End If

                                ' A failure while reading histories is logged and does not stop
                                ' this contact. Notes already collected are kept.
                                Try
                                    int_Step = 24 'markierung für exceptionhandling
                                    Dim hl As Act.Framework.Histories.HistoryList
                                    Dim ho As Act.Framework.Histories.History
                                    Dim SortCriteria() As Act.Framework.Histories.HistorySortCriteria = {New Act.Framework.Histories.HistorySortCriteria(fw.Histories.GetFieldDescriptor("STARTTIME"), System.ComponentModel.ListSortDirection.Descending)}
                                    ' A separate counter starting at 0, so the note limit and the
                                    ' history limit are independent of each other.
                                    Dim strNoteText As String
                                    Dim int_CountNote As Integer = 0

                                    ' Histories of contact c, newest start time first.
                                    hl = fw.Histories.GetHistories(SortCriteria, c)
                                    For Each ho In hl
                                        int_CountNote = int_CountNote + 1

                                        ' Same rule as for notes: with chkLastHistories checked,
                                        ' the date is not tested. Otherwise only entries starting
                                        ' on or after Config.DateHistories are taken.
                                        If ho.StartTime >= Logic.Config.DateHistories Or Me.chkLastHistories.Checked = True Then

                                            If ho.RegardingAndDetails.StartsWith("{\") Then
                                                rtbConvert.Rtf = ho.RegardingAndDetails
                                                strNoteText = rtbConvert.Text
                                            Else
                                                strNoteText = ho.RegardingAndDetails
                                            End If


                                            If strNotesAndHistories.Length > 0 Then
                                                ' Each history entry reads "start time: history type
                                                ' - text", with the same separator rule as the
                                                ' notes.
                                                strNotesAndHistories = strNotesAndHistories & AppStr.Logic.NoteSeparator & ho.StartTime.ToString & ": " & ho.HistoryType.Name & " - " & strNoteText
                                            Else
                                                strNotesAndHistories = strNotesAndHistories & ho.StartTime.ToString & ": " & ho.HistoryType.Name & " - " & strNoteText
                                            End If
                                            ' Histories give the attachment name through
                                            ' AttachmentFileName and notes through
                                            ' Attachment.FileName. In both cases only the name is
                                            ' added.
                                            If ho.HasAttachment = True Then
                                                'Attachment adden
                                                strNotesAndHistories = strNotesAndHistories & vbCrLf & ho.AttachmentFileName
                                            End If
                                        End If
                                        ' Same limit as for notes: stop after udHistory entries,
                                        ' newest first.
                                        If Me.chkLastHistories.Checked = True And int_CountNote = Me.udHistory.Value Then
                                            'nur die letzten X aktivitäten sichern
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                    Log("### History-> " & ex.Message)
                                End Try
                            End If

                            int_Step = 29 'markierung für exceptionhandling

                            Try
                                'Notiz nach dem body in die infobox (notes) setzen
                                Log("History PostProcess")
                                myPreviousBody = ""
                                If myPreviousBody.Length > 0 Then
                                    int_Step = 30 'markierung für exceptionhandling
                                    If myPreviousBody.StartsWith(AppStr.Logic.BodyMark_de) Then
                                        If myPreviousBody.Length > AppStr.Logic.BodyMark_de.Length Then
                                            int_Step = 31 'markierung für exceptionhandling
                                            myPreviousBody = myPreviousBody.Substring(AppStr.Logic.BodyMark_de.Length)
                                            If myPreviousBody.StartsWith(AppStr.Logic.NoteSeparator) Then
                                                int_Step = 32 'markierung für exceptionhandling
                                                If myPreviousBody.Length > AppStr.Logic.NoteSeparator.Length Then
                                                    myPreviousBody = myPreviousBody.Substring(AppStr.Logic.NoteSeparator.Length)
                                                Else
                                                    myPreviousBody = String.Empty
                                                End If
                                            End If
                                        Else
                                            int_Step = 33 'markierung für exceptionhandling
                                            myPreviousBody = String.Empty
                                        End If
                                    End If
                                    int_Step = 34 'markierung für exceptionhandling
                                    If myPreviousBody.StartsWith(AppStr.Logic.BodyMark_en) Then
                                        int_Step = 35 'markierung für exceptionhandling
                                        If myPreviousBody.Length > AppStr.Logic.BodyMark_en.Length Then
                                            int_Step = 36 'markierung für exceptionhandling
                                            myPreviousBody = myPreviousBody.Substring(AppStr.Logic.BodyMark_en.Length)
                                            If myPreviousBody.StartsWith(AppStr.Logic.NoteSeparator) Then
                                                int_Step = 37 'markierung für exceptionhandling
                                                If myPreviousBody.Length > AppStr.Logic.NoteSeparator.Length Then
                                                    int_Step = 38 'markierung für exceptionhandling
                                                    myPreviousBody = myPreviousBody.Substring(AppStr.Logic.NoteSeparator.Length)
                                                Else
                                                    myPreviousBody = String.Empty
                                                End If
                                            End If
                                        Else
                                            myPreviousBody = String.Empty
                                        End If
                                    End If
                                End If

                                int_Step = 39 'markierung für exceptionhandling
                                ' With SetMarks the body always starts with BodyMark. When there
                                ' is content, NoteSeparator follows and then the content. With no
                                ' notes and no history, the body is just BodyMark.
                                If Logic.Config.SetMarks Then
                                    int_Step = 40 'markierung für exceptionhandling
                                    If strNotesAndHistories.Length > 0 Then
                                        int_Step = 41 'markierung für exceptionhandling
                                        If myPreviousBody.Length > 0 Then
                                            int_Step = 42 'markierung für exceptionhandling
                                            OrgObjItem.Body = AppStr.Logic.BodyMark & AppStr.Logic.NoteSeparator & strNotesAndHistories & AppStr.Logic.NoteSeparator & myPreviousBody
                                        Else
                                            int_Step = 43 'markierung für exceptionhandling
                                            ' With SetMarks and collected text, the body becomes
                                            ' BodyMark, then NoteSeparator, then the notes and
                                            ' history text.
                                            OrgObjItem.Body = AppStr.Logic.BodyMark & AppStr.Logic.NoteSeparator & strNotesAndHistories
                                        End If
                                    Else
                                        int_Step = 44 'markierung für exceptionhandling
                                        If myPreviousBody.Length > 0 Then
                                            int_Step = 45 'markierung für exceptionhandling
                                            OrgObjItem.Body = AppStr.Logic.BodyMark & AppStr.Logic.NoteSeparator & myPreviousBody
                                        Else
                                            int_Step = 46 'markierung für exceptionhandling
                                            OrgObjItem.Body = AppStr.Logic.BodyMark
                                        End If
                                    End If
                                Else
                                    int_Step = 47 'markierung für exceptionhandling
                                    If strNotesAndHistories.Length > 0 Then
                                        int_Step = 48 'markierung für exceptionhandling
                                        If myPreviousBody.Length > 0 Then
                                            int_Step = 49 'markierung für exceptionhandling
                                            OrgObjItem.Body = strNotesAndHistories & AppStr.Logic.NoteSeparator & myPreviousBody
                                        Else
                                            int_Step = 50 'markierung für exceptionhandling
                                            ' Without SetMarks the body is only the collected
                                            ' text, so the body an updated contact had before is
                                            ' replaced.
                                            OrgObjItem.Body = strNotesAndHistories
                                        End If
                                    Else
                                        int_Step = 51 'markierung für exceptionhandling
                                        OrgObjItem.Body = myPreviousBody
                                    End If

                                End If
                            Catch ex As Exception
                                Log("### History PostProcess -> " & int_Step & " " & ex.Message)
                            End Try

                        End If

                        ' The mapped Body field goes above the generated notes and history text,
                        ' with one line break between them.
                        If myTempBody <> "" Then
                            OrgObjItem.Body = myTempBody & vbCrLf & OrgObjItem.Body
                        End If


                        'save
                        Try
                            int_Step = 53 'markierung für exceptionhandling
                            If Logic.Config.AddContacts Then
                                ' Save is the point where the contact's changes reach Outlook. A
                                ' failing Save is only logged, and the contact has already been
                                ' counted as created or updated.
                                OrgObjItem.Save()
                            End If
                        Catch ex As Exception
                            Log("## Save Contact-> " & ex.Message)
                        End Try
                    Else
                        Log("## ContactIten is nothing")
                    End If
                End If


                ' The activity part runs for every contact, whether or not contact export is
                ' switched on.
                int_Step = 52 'markierung für exceptionhandling
                Try
                    'Versuchen den Transfer der Act Activities wenn gewünscht
                    Log("Activities Part")
                    If Logic.Config.AddActivities And Logic.OutlookFoldersActivities.Count > 0 Then
                        ' Birthday appointments are linked to the contact item, so they are only
                        ' made when such an item is at hand.
                        If Not OrgObjItem Is Nothing Then
                            ' The birthday switch is read from the form's checkbox, not from
                            ' Config.
                            If chkAddBirthdayToDo.Checked = True Then
                                Try
                                    Log("AddBirthdayToDo")
                                    int_Step = 150 'markierung für exceptionhandling
                                    ' 1800-01-01 stands for "no birthday". nz returns it when the
                                    ' field is empty. Any stored date in the year 1800 is treated
                                    ' as missing too.
                                    Dim dtmBirthday As DateTime = New DateTime(1800, 1, 1)
                                    ' This inner Try keeps an unreadable birthday field from
                                    ' ending the birthday block early. dtmBirthday then keeps the
                                    ' 1800 value, and "No Birthday found" is logged.
                                    Try
                                        'geburstagsdatum
                                        dtmBirthday = nz(c.Fields(Logic.Config.ActBirthdateField, True), New DateTime(1800, 1, 1))
                                    Catch ex As Exception
                                        Log("## Get Birthday-> " & ex.Message)
                                    End Try
                                    ' Only contacts with a real birth date get a birthday
                                    ' appointment. Everyone else is only logged.
                                    If dtmBirthday.Year <> 1800 Then
                                        Log("Add Birthday -> " & dtmBirthday.ToString)
                                        'Geburtstag als all day termin einfügen...
                                        CItem = olCollAppointments.Add
                                        ' CItem and olAppointmentItem now point at the new
                                        ' birthday item, so CItem no longer refers to the contact.
                                        olAppointmentItem = CItem
                                        With olAppointmentItem
                                            ' Start at midnight of the birth date. With the yearly
                                            ' recurrence below, starting there and with no end
                                            ' date, the appointment shows every year on that day
                                            ' from the birth year on.
                                            .Start = New DateTime(dtmBirthday.Year, dtmBirthday.Month, dtmBirthday.Day, 0, 0, 0)
                                            ' "{...}" is used when the contact has no full name.
                                            ' The two Replace calls remove an empty " ()" and tidy
                                            ' ", <" in the same way as the activity subjects.
                                            .Subject = AppStr.GUI.BirthdayOf & nz(c.FullName, "{...}")
                                            .Subject = .Subject.Replace(" ()", "")
                                            .Subject = .Subject.Replace(", <", " <")
                                            ' ConvertToString is applied once more to the finished
                                            ' subject, with the plain string type name.
                                            .Subject = Logic.ConvertToString(.Subject, AppStr.Typ.T_String)

                                            If Not OrgObjItem Is Nothing Then
                                                ' When Links is Nothing, the link to the contact is
                                                ' left out and the appointment is still saved.
                                                If Not .Links Is Nothing Then
                                                    .Links.Add(OrgObjItem)
                                                End If
                                            End If

                                            ' A birthday appointment gets no resources and an
                                            ' empty body.
                                            .Resources = ""
                                            .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
                                            .Body = ""
                                            ' Birthdays keep a reminder, unlike exported tasks and
                                            ' calendar items, which have reminders switched off.
                                            .ReminderSet = True

                                            'set yearly repeat
                                            .AllDayEvent = True

                                            ' The pattern is set after Start and AllDayEvent.
                                            ' PatternStartDate copies Start, so the series begins
                                            ' on the birth date.
                                            Dim objPattern As Object = .GetRecurrencePattern
                                            objPattern.RecurrenceType = Microsoft.Office.Interop.Outlook.OlRecurrenceType.olRecursYearly
                                            objPattern.PatternStartDate = .Start
                                            objPattern.NoEndDate = True

                                            ' This tag makes the next run delete the item again in
                                            ' the cleanup pass above, before it is created afresh.
                                            .Categories = "<Act!>"
                                            ' Counted before Save, as for tasks and appointments,
                                            ' so an item whose Save fails still counts in the
                                            ' summary.
                                            int_NumActivityItems = int_NumActivityItems + 1
                                            ' AllDayEvent is set a second time just before Save,
                                            ' after the recurrence and the tag have been set.
                                            .AllDayEvent = True
                                            .Save()
                                        End With
                                    Else
                                        Log("No Birthday found")
                                    End If
                                Catch ex As Exception
                                    Log("### AddBirthdayToDo -> " & ex.Message)
                                End Try
                            End If
                            ' Logged for each contact that has an Outlook item, whether or not the
                            ' birthday switch is on.
                            Log("AddBirthdayToDo Ready")
                        End If


                        'abschliessend übertragen der acts activities
                        'convert act activities in outlook

                        int_Step = 54 'markierung für exceptionhandling
                        ' The filter below works on the ActivityContacts field. Two queries, with
                        ' filter values 1 and 0, are run and their results collected in arr before
                        ' any Outlook item is created.
                        Dim fd As New Activities.ActivityFieldDescriptor(Activities.ActivityField.ActivityContacts)
                        Dim oSortOrder1 As Act.Framework.Activities.ActivityFieldDescriptor
                        oSortOrder1 = New Act.Framework.Activities.ActivityFieldDescriptor(Activities.ActivityField.RegardingAndDetails)
                        ' Results are sorted by Regarding and Details, ascending.
                        Dim sC As New Act.Framework.Activities.ActivitySortCriteria(oSortOrder1, System.ComponentModel.ListSortDirection.Ascending)
                        ' Holds the results of both queries. An activity returned by both is added
                        ' twice, and the myExportedActivities test below then writes it only once.
                        Dim arr As New ArrayList
                        ' A one-element filter array. Its single entry is replaced between the two
                        ' queries.
                        Dim aC(0) As Act.Framework.Activities.ActivityInFilterCriteria
                        Dim startDate As DateTime = ComboActivityDate.Value
                        startDate = New DateTime(startDate.Year, startDate.Month, startDate.Day, 0, 0, 0)
                        Dim stopDate As DateTime = ComboActivityDateEnd.Value
                        stopDate = New DateTime(stopDate.Year, stopDate.Month, stopDate.Day, 23, 59, 59)
                        aC(0) = New Act.Framework.Activities.ActivityInFilterCriteria(fd, New Byte() {1})

                        ' Both queries use the same sort order, contact and date range, and differ
                        ' only in the filter byte.
                        al = AM.AppFramework.Activities.GetActivitiesForContact(sC, aC, c, startDate, stopDate)
                        For Each aO In al
                            arr.Add(aO)
                        Next


                        'todos einholen hier
                        aC(0) = New Act.Framework.Activities.ActivityInFilterCriteria(fd, New Byte() {0})
                        al = AM.AppFramework.Activities.GetActivitiesForContact(sC, aC, c, startDate, stopDate)
                        For Each aO In al
                            arr.Add(aO)
                        Next

                        int_Step = 55 'markierung für exceptionhandling
                        ' This count includes an activity twice when both queries returned it.
                        Log("Activities Full Count : " & arr.Count)

                        ' Activities written for this contact, logged after the loop.
                        ' int_NumActivityItems holds the run total.
                        Dim intNumActivities As Integer = 0

                        ' 1-based position in arr, used only in log lines.
                        Dim intTaskLoopCount As Integer = 0
                        Dim strTaskUser As String
                        Dim bolAcceptedTaskUser As Boolean

                        ' For each activity in turn: skip it if it was already written this run,
                        ' then require an export user, then skip it if cleared. Only then is it
                        ' sorted by type GUID into ignore, task or calendar.
                        For Each aO In arr
                            int_Step = 56 'markierung für exceptionhandling
                            intTaskLoopCount = intTaskLoopCount + 1
                            Try

                                'Hinweis: die Regarings werden ignoriert!
                                'Activity Betreff bildet sich aus Typ + Regarding zusammen
                                strTaskUser = ""

                                Log("Check Activities " & intTaskLoopCount)
                                Log("Activity Date : " & aO.StartTime.ToString)
                                ' ScheduledFor is compared below with the export users' display
                                ' names. The current user is logged beside it for comparison.
                                Log("ScheduledFor : " & aO.ScheduledFor & " -> User Act : " & fw.CurrentUser.DisplayName)

                                ' User-type contacts are collected as "|name|" pieces, for example
                                ' "|Ann||Bob|". The pipes make the search below match whole names
                                ' only: "|Ann|" is not found inside "|Anna|".
                                For Each aCon As Act.Framework.Activities.ActivityContact In aO.ActivityContacts
                                    If aCon.ContactType = Contacts.ContactType.User Then
                                        strTaskUser = strTaskUser & "|" & aCon.DisplayName & "|"
                                    End If
                                Next
                                ' The key of ActivityId and occurrence time is checked next. An
                                ' activity shared by several contacts of the run is written once,
                                ' for the first of them, and later logged as "Transfer exists".
                                Log("ScheduledWith Users : " & strTaskUser)

                                'test ob schon erledigt
                                If Not myExportedActivities.Contains(aO.ActivityId.ToString & aO.PreEditOccurTime.ToString) Then

                                    'prüfen ob benutzer zugordnet
                                    bolAcceptedTaskUser = False
                                    ' An activity is taken when it is scheduled for an export
                                    ' user, or when any export user is among its user contacts.
                                    If myExportUsers.Contains(aO.ScheduledFor) Then
                                        bolAcceptedTaskUser = True
                                    Else
                                        For Each strUser As String In myExportUsers
                                            ' Example: with Bob in the export list and strTaskUser
                                            ' "|Ann||Bob|", the search for "|Bob|" succeeds.
                                            If strTaskUser.IndexOf("|" & strUser & "|") <> -1 Then
                                                bolAcceptedTaskUser = True
                                                Exit For
                                            End If
                                        Next
                                    End If

                                    ' Cleared activities are never exported, even for accepted
                                    ' users.
                                    If bolAcceptedTaskUser = True And Not aO.IsCleared Then
                                        ' From here the activity is either written or left out by
                                        ' its type. A type listed under ExportNone never creates
                                        ' an item.
                                        Log("Take it")
                                        int_Step = 57 'markierung für exceptionhandling

                                        ' ExportNone is checked before ExportTask. A type in both
                                        ' lists is ignored, and a type in neither becomes a
                                        ' calendar item.
                                        If Logic.Config.ExportNone.IndexOf(aO.Type.ActivityTypeGuid.ToString) > -1 Then
                                            ' An ignored type is not added to
                                            ' myExportedActivities, so it is tested again for
                                            ' every contact it belongs to.
                                            Log("Ignore Type-> " & aO.Type.Name)

                                        ElseIf Logic.Config.ExportTask.IndexOf(aO.Type.ActivityTypeGuid.ToString) > -1 Then

                                            Log("Export Task Type-> " & aO.Type.Name)
                                            ' Tasks are added to olCollTasks, the collection kept
                                            ' from the cleanup. CItem and olTaskItem then point at
                                            ' the new task.
                                            CItem = olCollTasks.Add
                                            olTaskItem = CItem
                                            With olTaskItem

                                                ' A task gets the activity's end time as both its
                                                ' start date and its due date.
                                                .StartDate = aO.PreEditOccurEndTime
                                                .DueDate = aO.PreEditOccurEndTime 'deadline
                                                ' The subject starts as "type: regarding - ", and
                                                ' each contact appends its name, its company in
                                                ' brackets, the text from GetPhone and ", ".
                                                ' Example: one contact Ann with no company gives
                                                ' "...- Ann ()" plus the phone text, which the lines
                                                ' below shorten and tidy.
                                                .Subject = aO.TypeName & ": " & aO.Regarding & " - "
                                                For Each c2 As Act.Framework.Activities.ActivityContact In aO.ActivityContacts
                                                    .Subject = .Subject & c2.DisplayName & " (" & c2.CompanyName & ")" & GetPhone(c2.Key) & ", "
                                                Next

                                                ' Cut the trailing ", " added after the last
                                                ' contact. The subject always ends with " - " before
                                                ' the loop, so it is at least two characters long.
                                                ' With no contacts this cuts "- " and leaves a
                                                ' trailing space.
                                                .Subject = .Subject.Substring(0, .Subject.Length - 2)
                                                ' Removes the empty brackets of contacts with no
                                                ' company, for example "Ann ()" becomes "Ann".
                                                .Subject = .Subject.Replace(" ()", "")
                                                ' Any ", <" in the subject becomes " <".
                                                .Subject = .Subject.Replace(", <", " <")
                                                .Subject = Logic.ConvertToString(.Subject, AppStr.Typ.T_String)

                                                If Not OrgObjItem Is Nothing Then
                                                    If Not .Links Is Nothing Then
                                                        'Link
                                                        .Links.Add(OrgObjItem)
                                                    End If
                                                End If

                                                ' Act priority 0 maps to high and 2 to low. Every
                                                ' other value becomes normal importance.
                                                Select Case aO.PriorityId
                                                    'PrioHigh = 0, PrioMedium = 1, PrioLow = 2
                                                    Case 0 'High
                                                        .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh
                                                    Case 2 'Low
                                                        .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceLow
                                                    Case Else '1 'Medium
                                                        .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
                                                End Select
                                                ' The same "{\" test as for notes decides whether
                                                ' Details is RTF, and the plain text becomes the
                                                ' task body.
                                                If aO.Details.StartsWith("{\") Then
                                                    'RTF-Format
                                                    rtbConvert.Rtf = aO.Details
                                                    .Body = rtbConvert.Text
                                                Else
                                                    .Body = aO.Details
                                                End If

                                                ' Exported tasks get no reminder.
                                                .ReminderSet = False

                                                'attachment
                                                If Not aO.Attachment Is Nothing Then
                                                    ' The attachment is added from its file path, with
                                                    ' the Act display name as the name shown in Outlook.
                                                    .Attachments.Add(aO.Attachment.FileName, , , aO.Attachment.DisplayName)
                                                End If

                                                ' The tag marks the task for deletion at the start
                                                ' of the next run.
                                                .Categories = "<Act!>"
                                                ' int_NumActivityItems also grows for every exported
                                                ' task and calendar item, so the number in the final
                                                ' summary covers birthdays and activities together.
                                                int_NumActivityItems = int_NumActivityItems + 1
                                                ' Both counters grow before Save is called, so a
                                                ' task whose Save throws is still counted.
                                                intNumActivities = intNumActivities + 1
                                                ' If Save throws, the Catch below logs the error and
                                                ' the key is not recorded, so the activity can be
                                                ' tried again for another contact.
                                                .Save()
                                                Log("Activity Task " & intTaskLoopCount & " saved")
                                                'marking it transfered to not make it twice
                                                myExportedActivities.Add(aO.ActivityId.ToString & aO.PreEditOccurTime.ToString)
                                            End With

                                        Else

                                            Log("Export Calendar Type-> " & aO.Type.Name)

                                            ' Appointments are added to olCollAppointments, kept
                                            ' from the cleanup. CItem and olAppointmentItem then
                                            ' point at the new item.
                                            CItem = olCollAppointments.Add
                                            olAppointmentItem = CItem
                                            ' int_ActStep is logged when this block fails, showing
                                            ' which property assignment was reached.
                                            int_ActStep = 1
                                            With olAppointmentItem

                                                ' Start and end are swapped when the occurrence time
                                                ' is later than the end time, so Outlook always gets
                                                ' Start before End.
                                                If aO.PreEditOccurTime > aO.PreEditOccurEndTime Then
                                                    ' Example: an occurrence time of 15:00 and an end
                                                    ' time of 14:00 give Start 14:00 and End 15:00.
                                                    .Start = aO.PreEditOccurEndTime
                                                    .End = aO.PreEditOccurTime
                                                Else
                                                    .Start = aO.PreEditOccurTime
                                                    .End = aO.PreEditOccurEndTime
                                                End If

                                                int_ActStep = 2
                                                .Location = aO.Location
                                                int_ActStep = 3
                                                ' Built the same way as the task subject, with the
                                                ' same trimming and replacements below.
                                                .Subject = aO.TypeName & ": " & aO.Regarding & " - "
                                                int_ActStep = 4
                                                For Each activityContact As Act.Framework.Activities.ActivityContact In aO.ActivityContacts
                                                    .Subject = .Subject & activityContact.DisplayName & " (" & activityContact.CompanyName & ")" & GetPhone(activityContact.Key) & ", "
                                                Next

                                                int_ActStep = 4
                                                .Subject = .Subject.Substring(0, .Subject.Length - 2)
                                                .Subject = .Subject.Replace(" ()", "")
                                                .Subject = .Subject.Replace(", <", " <")
                                                .Subject = Logic.ConvertToString(.Subject, AppStr.Typ.T_String)
                                                int_ActStep = 5
                                                If Not OrgObjItem Is Nothing Then
                                                    If Not .Links Is Nothing Then
                                                        'Link
                                                        .Links.Add(OrgObjItem)
                                                    End If
                                                End If

                                                int_ActStep = 6
                                                ' Resource names are joined with ", ". The trailing
                                                ' separator is cut only when at least one resource
                                                ' was added.
                                                .Resources = ""
                                                ' Example: resources "Room 1" and "Projector" give
                                                ' "Room 1, Projector, ", which is cut to "Room 1,
                                                ' Projector".
                                                For Each activityResource As Act.Framework.ActivityResources.ActivityResource In aO.Resources
                                                    .Resources = .Resources & activityResource.Name & ", "
                                                Next
                                                If .Resources <> "" Then
                                                    .Resources = .Resources.Substring(0, .Resources.Length - 2)
                                                End If

                                                int_ActStep = 7
                                                Select Case aO.PriorityId
                                                    'PrioHigh = 0, PrioMedium = 1, PrioLow = 2
                                                    Case 0 'High
                                                        .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh
                                                    Case 2 'Low
                                                        .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceLow
                                                    Case Else '1 'Medium
                                                        .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
                                                End Select
                                                int_ActStep = 8
                                                If aO.Details.StartsWith("{\") Then
                                                    rtbConvert.Rtf = aO.Details
                                                    .Body = rtbConvert.Text

                                                Else
                                                    .Body = aO.Details
                                                End If
                                                int_ActStep = 9
                                                'reminder ausschalten 
                                                .ReminderSet = False
                                                int_ActStep = 10
                                                'attachment
                                                If Not aO.Attachment Is Nothing Then
                                                    .Attachments.Add(aO.Attachment.FileName, , , aO.Attachment.DisplayName)

                                                End If
                                                int_ActStep = 11
                                                ' Same tag as for birthdays and tasks, so this item
                                                ' is removed by the next run's cleanup.
                                                .Categories = "<Act!>"
                                                int_NumActivityItems = int_NumActivityItems + 1
                                                int_ActStep = 12
                                                intNumActivities = intNumActivities + 1
                                                ' If Save throws, the Catch logs int_ActStep 12 and
                                                ' the key is not added, so the activity can be tried
                                                ' again for another contact.
                                                .Save()
                                                int_ActStep = 13
                                                Log("Activity Calendar " & intTaskLoopCount & " saved")
                                                int_ActStep = 14
                                                'marking it transfered to not make it twice
                                                myExportedActivities.Add(aO.ActivityId.ToString & aO.PreEditOccurTime.ToString)
                                                int_ActStep = 15
                                            End With
                                        End If

                                    Else
                                        'aktivität ausblenden!
                                        Log("Ignore Activity")
                                    End If
                                Else
                                    Log("Transfer exists")
                                End If

                            Catch ex As Exception
                                ' Errors in one activity are logged, and the loop moves on to the
                                ' next one in arr.
                                Log("### Error activities : " & int_ActStep & " - " & ex.Message)
                            End Try

                            ' Release the COM wrappers after each activity. Failures are ignored,
                            ' because either variable can be Nothing here.
                            Try
                                Marshal.ReleaseComObject(olTaskItem)
                                Marshal.ReleaseComObject(CItem)
                            Catch ex As Exception
                            End Try
                        Next 'act Aktivitäten

                        Log("Activities Added : " & intNumActivities)
                    End If
                Catch ex As Exception
                    ' An error here skips the rest of this contact's activities, and the contact
                    ' loop still continues.
                    Log("### Activities -> " & int_Step & " " & ex.Message)
                End Try

                ' Release the contact item wrappers at the end of each contact before the next one
                ' is fetched.
                Try
                    Try
                        ' CItem may by now point at the last task or appointment rather than the
                        ' contact. Each failure in releasing is absorbed.
                        Marshal.ReleaseComObject(CItem)
                        Marshal.ReleaseComObject(OrgObjItem)
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try


            Next
        Catch ex As Exception
            ' An error that reaches this point ends the loop over the remaining contacts. The run
            ' is then reported as failed instead of showing the summary.
            MsgBox(int_Step.ToString & "-----> " & ex.Message)
            bln_Success = False
        End Try



        ' Always reached after the loop, whether it succeeded or failed. The cancel paths close
        ' the progress bar themselves and return before this point.
        Me.Progbar_Close()
        ' The status text and TopMost are reset only here. The cancel paths return before reaching
        ' these lines.
        Me.ShowStatus(AppStr.StatusMsg.InStandBy)
        Me.TopMost = False

        ' The summary shows updated, created and birthday/activity counts in that order.
        If bln_Success = True Then
            ' Example: 10 updated, 5 created and 3 birthday or activity items give Done, 10,
            ' Done2, 5, Done3, 3 and Done4 joined in that order.
            Log(AppStr.HintMsg.Done & int_NumUpdated.ToString & AppStr.HintMsg.Done2 & int_NumCreated.ToString & AppStr.HintMsg.Done3 & int_NumActivityItems.ToString & AppStr.HintMsg.Done4)
            clsLog.Show(AppStr.HintMsg.Done & int_NumUpdated.ToString & AppStr.HintMsg.Done2 & int_NumCreated.ToString & AppStr.HintMsg.Done3 & int_NumActivityItems.ToString & AppStr.HintMsg.Done4, MsgBoxStyle.Information)
        Else
            Log(AppStr.ErrorMsg.Export)
            clsLog.Show(AppStr.ErrorMsg.Export, MsgBoxStyle.Critical)
        End If
    End Sub

#End Region

End Class
