' Hosts the main form's startup, settings and field-mapping logic: it loads the configuration into
' the controls, reads ACT contact fields and Outlook folders, and writes the control states back
' to the configuration when the form closes. Load only logs and arms TimerStart, and Start then
' does the setup in three separately guarded blocks. Each block logs its own exception and lets
' the next one run. The mapping grid is bound to Logic.DataSet_ActLookLinks, and Logic.GridLangID
' tells SetLanguage whether that grid exists yet. The load and save buttons move mappings between
' the grid, Logic.OutlookFields and XML files.
Partial Public Class formMain
    Inherits Form

    ''' <summary>
    ''' Appends one line such as "&lt;current time&gt; : App Start" to the log file in UTF-8 when
    ''' Config.WithLog is set. The file is opened and closed on every call, and any failure is
    ''' swallowed so logging can never interrupt the caller.
    ''' </summary>
    Public Sub Log(ByVal Message As String)
        If Config.WithLog Then
            Try
                Dim Log As System.IO.StreamWriter
                Log = New System.IO.StreamWriter(AppStr.Path.Log, True, System.Text.Encoding.UTF8)
                Log.WriteLine(Now.ToString & " : " & Message)
                Log.Close()
            Catch ex As Exception
                ' Exception ignorieren
            End Try
        End If
    End Sub


    Private Sub formMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Log("App Start")

        ' Setup is not done here; Start switches this timer off again as its first step.
        TimerStart.Enabled = True ' Text sichtbar machen
    End Sub

    Private Sub Start()
        ' Disabling the timer first stops a later tick from running the whole setup again if Start
        ' is the timer's handler.
        TimerStart.Enabled = False

        Dim v As Version

        Try
            v = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            Text = "ActLook " & v.Major.ToString & "." & Format(v.Minor, "00")

            lblVersion.Text = "(v." & v.ToString & ")"
            lblKontakt.Text = ""

            Dim s As String
            Try
                ' If the license data cannot be read, the exception is caught and the plain
                ' caption set above stays.
                s = gLicenser.KeyData.Name1.Trim
                Text = "ActLook " & v.Major.ToString & "." & Format(v.Minor, "00") & AppStr.GUI.LicenseInfo.Replace("#1", gLicenser.KeyData.Licenses).Replace("#2", s)
            Catch exLicense As Exception
                ' Wenn Lizenz nicht vorhanden ist, freeware Version
            End Try
            ' Resets the mapping dataset and the progress flag. An empty GridLangID makes
            ' SetLanguage, which ConfigToGui calls below, skip the grid captions, because the grid
            ' is only built in the second block.
            Logic.DataSet_ActLookLinks.Tables.Clear()
            Logic.ProgbarMode = False
            Logic.GridLangID = String.Empty

            ' The three name fields are joined as "a|b|c" and searched case-insensitively, so "nfr
            ' copy" in any of them shows lblNFR. This line is outside the inner Try, so missing
            ' license data jumps to the outer Catch and skips the rest of this block.
            Dim u As String = gLicenser.KeyData.Name1 & "|" & gLicenser.KeyData.Name2 & "|" & gLicenser.KeyData.Name3
            If u.ToUpper.Trim.IndexOf("NFR") > -1 Then
                lblNFR.Visible = True
            End If

            GetAppPath()

            clsLog.Init(AppStr.Path.Log)

            LicenseToGUI(False)

            ' Set before LoadConfig, so a value read from the configuration file can still replace
            ' it.
            Config.SetMarks = True      ' in Config set notes and set activities durchsuchen

            LoadConfig(AppStr.Path.Cfg)
            ' An empty export user list defaults to the current user's ID as text.
            If Config.ExportUsers = "" Then Config.ExportUsers = AM.AppFramework.CurrentUser.ID.ToString
            ConfigToGui()

            ' When the option is on, the stored activity dates are replaced by a range starting
            ' today; with upDaysActivity at 14 the end is today plus 14 days.
            If chkFromActivity.Checked Then
                ComboActivityDate.Value = Date.Now.Date
                ComboActivityDateEnd.Value = Date.Now.Date.AddDays(upDaysActivity.Value)
            End If

            ShowStatus(AppStr.StatusMsg.InStandBy)

            cmdOutlookDelete.Enabled = Config.DeleteEnabled
        Catch ex As Exception
            ' The tag "Start 1" identifies the block in the log; execution continues with the next
            ' block.
            Log("### Start 1 -> " + ex.Message)
        End Try

        Try
            ' The order matters here. ActFields must be filled before the mapping defaults and the
            ' value list use it, InitGridTable adds the table that SaveToDataSet fills, and
            ' GridLangID is set only once the grid exists.
            GetActFields()

            Logic.OutlookFields.Clear()
            Logic.OutlookFields.Init()

            Logic.OutlookFields.SetDefaultActLookLinks(Logic.ActFields)
            ' Loads mappings from AppStr.Path.Def on top of the defaults; cmdFieldDefSave writes
            ' that same file.
            Logic.OutlookFields.LoadFromFile(AppStr.Path.Def, Logic.ActFields)

            InitGridTable()

            Logic.OutlookFields.SaveToDataSet(Logic.DataSet_ActLookLinks, Logic.ActFields)
            Logic.GridLangID = AppStr.Language.ID

        Catch ex As Exception
            Log("### Start 2 -> " + ex.Message)
        End Try

        Try
            ' Lets pending window messages run before the folder lookup.
            Application.DoEvents()
            Log("Insert OL Folders")
            InsertOutlookFolders()

            If Logic.OutlookFolders.Count > 0 Then
                Log("OL Folders>0")
                If Config.LastFolder <> "" Then
                    Log("Set Last Folder>0")
                    ' Restores the saved selection by exact item text; the first matching item
                    ' wins.
                    For i As Integer = 0 To ComboOutlookFolder.Items.Count - 1
                        If ComboOutlookFolder.Items(i).Text = Config.LastFolder Then
                            ComboOutlookFolder.SelectedIndex = i : Exit For
                        End If
                    Next
                End If

                If Config.ActivitiesFolder <> "" Then
                    Log("Set Activities Folder>0")
                    For i As Integer = 0 To comboOutlookFolderCalendar.Items.Count - 1
                        If comboOutlookFolderCalendar.Items(i).Text = Config.ActivitiesFolder Then
                            comboOutlookFolderCalendar.SelectedIndex = i : Exit For
                        End If
                    Next
                End If

                If Config.TaskFolder <> "" Then
                    Log("Set Task Folder>0")
                    For i As Integer = 0 To comboOutlookFolderTask.Items.Count - 1
                        If comboOutlookFolderTask.Items(i).Text = Config.TaskFolder Then
                            comboOutlookFolderTask.SelectedIndex = i : Exit For
                        End If
                    Next
                End If

                Log("Set Index Folders")
                ' A combo with no saved match falls back to its first entry.
                If ComboOutlookFolder.SelectedIndex = -1 Then ComboOutlookFolder.SelectedIndex = 0
                If comboOutlookFolderCalendar.SelectedIndex = -1 Then comboOutlookFolderCalendar.SelectedIndex = 0
                If comboOutlookFolderTask.SelectedIndex = -1 Then comboOutlookFolderTask.SelectedIndex = 0
            End If

            Log("OL Folders<1")
            ' Without any Outlook folder the user gets a critical message, but the form stays
            ' open.
            If Logic.OutlookFolders.Count < 1 Then
                clsLog.Show(AppStr.ErrorMsg.NoOutlookFolder, MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            Log("### Start 3 -> " + ex.Message)
        End Try
        ' Each block catches its own errors, so the cursor is reset even when setup failed
        ' partway.
        Me.Cursor = System.Windows.Forms.Cursors.Default

        Me.Activate()
    End Sub

    Private Sub formMain_Closed(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The controls are copied into Config before saving, so the file holds their state at
        ' closing time.
        GuiToConfig()
        SaveConfig(AppStr.Path.Cfg)
    End Sub

    Private Sub ConfigToGui()

        CheckBoxAddContacts.Checked = Config.AddContacts
        CheckBoxSetMarks.Checked = Config.SetMarks

        CheckBoxAddNotes.Checked = Config.AddNotes
        CheckBoxAddHistory.Checked = Config.AddHistories
        ComboNotesDate.Text = Config.DateNotes.ToShortDateString

        CheckBoxAddActivities.Checked = Config.AddActivities
        ComboActivityDate.Text = Config.DateActivities.ToShortDateString
        ComboActivityDateEnd.Text = Config.DateActivitiesEnd.ToShortDateString

        ComboHistoryDate.Text = Config.DateHistories.ToShortDateString

        CheckboxLeadingZeros.Checked = Config.SuppressLeadingZeros

        chkSuppressCountryCode.Checked = Config.SuppressCountryCodes
        chkAddBirthdayToDo.Checked = Config.AddBirthdayToDo
        ' Maps the stored code 0, 1 or 2 to its option button; any other value leaves all three
        ' unchanged.
        Select Case Config.CountryCodePrefix
            Case 0 : optCountryCodePlus.Checked = True
            Case 1 : optCountryCode00.Checked = True
            Case 2 : optCountryCodeOnly.Checked = True
        End Select

        ' CurrentLookUp wins over AllContacts. GuiToConfig stores both as False when the group or
        ' current-contact option was chosen, so either choice comes back as optGroup.
        If Config.CurrentLookUp Then
            optCurrentLookUp.Checked = True
        ElseIf Config.AllContacts Then
            optAllContacts.Checked = True
        Else
            optGroup.Checked = True
        End If

        Try
            comboGroup.Items.Clear()
            Dim g As Act.Framework.Groups.Group
            ' Each group is added with its ID as value, and the group whose name equals the saved
            ' GroupName is selected. If names repeat, the last match wins. An exception leaves the
            ' list as far as it got.
            For Each g In AM.AppFramework.Groups.GetGroups(Nothing)
                comboGroup.Items.Add(g.Name, g.ID)
                If g.Name = Config.GroupName Then
                    comboGroup.SelectedValue = g.ID
                End If
            Next
            comboGroup.Sorted = True
        Catch ex As Exception
            ' Fehler ignorieren
        End Try

        udHistory.Value = Config.LastEntriesHistories
        udNotes.Value = Config.LastEntriesNotes
        chkLastHistories.Checked = Config.CheckLastEntriesHistories
        chkLastNotes.Checked = Config.CheckLastEntriesNotes

        chkFromActivity.Checked = Config.ActivityStartCurrentDate
        upDaysActivity.Value = Config.DaysInTheFuture
        ' If the stored end lies before the start, the end is moved one year forward; an end ten
        ' days before the start lands a year minus ten days after it.
        If Config.DateActivitiesEnd < Config.DateActivities Then ComboActivityDateEnd.Value = Config.DateActivitiesEnd.AddYears(1)
        ' Language:
        AppStr.ChangeLanguage(Config.Language)
        ' SetLanguage runs after ChangeLanguage so every caption uses the configured language.
        SetLanguage()
        SetContactMode()
    End Sub

    Private Sub GuiToConfig()

        Config.AddContacts = CheckBoxAddContacts.Checked
        Config.SetMarks = CheckBoxSetMarks.Checked
        Config.AddNotes = CheckBoxAddNotes.Checked

        Try

            ' Parsed with the current culture, which matches the ToShortDateString output written
            ' by ConfigToGui. Text that does not parse stores Nothing, which for a Date is its
            ' default value.
            Config.DateNotes = Date.Parse(ComboNotesDate.Text)
        Catch
            Config.DateNotes = Nothing
        End Try


        Config.AddActivities = CheckBoxAddActivities.Checked
        Try
            Config.DateActivities = Date.Parse(ComboActivityDate.Text)
        Catch
            Config.DateActivities = Nothing
        End Try

        Config.AddHistories = CheckBoxAddHistory.Checked
        Try
            Config.DateHistories = Date.Parse(ComboHistoryDate.Text)
        Catch
            Config.DateHistories = Nothing
        End Try

        ' The language comes from AppStr's current language, not from a control.
        Config.Language = AppStr.Language.ID

        Config.SuppressLeadingZeros = CheckboxLeadingZeros.Checked

        Config.SuppressCountryCodes = chkSuppressCountryCode.Checked
        ' If no option is checked, CountryCodePrefix keeps its previous value.
        If optCountryCodePlus.Checked Then
            Config.CountryCodePrefix = 0
        ElseIf optCountryCode00.Checked Then
            Config.CountryCodePrefix = 1
        ElseIf optCountryCodeOnly.Checked Then
            Config.CountryCodePrefix = 2
        End If

        Config.AllContacts = optAllContacts.Checked
        Config.CurrentLookUp = optCurrentLookUp.Checked
        ' Stored by display text, because ConfigToGui selects the group again by name.
        Config.GroupName = comboGroup.Text

        Config.LastEntriesHistories = udHistory.Value
        Config.LastEntriesNotes = udNotes.Value
        Config.CheckLastEntriesHistories = chkLastHistories.Checked
        Config.CheckLastEntriesNotes = chkLastNotes.Checked

        Config.DateActivitiesEnd = ComboActivityDateEnd.Value
        Config.ActivityStartCurrentDate = chkFromActivity.Checked
        Config.DaysInTheFuture = upDaysActivity.Value

        Try
            ' This parsed value replaces the control Value assigned a few lines above; text that
            ' cannot be parsed stores the Date default.
            Config.DateActivitiesEnd = Date.Parse(ComboActivityDateEnd.Text)
        Catch
            Config.DateActivitiesEnd = Nothing
        End Try
        Config.AddBirthdayToDo = chkAddBirthdayToDo.Checked
    End Sub

    ''' <summary>
    ''' Builds a two-column string table, Outlook field and ACT field, and binds the grid to it.
    ''' Start clears the dataset's tables beforehand, so Tables(0) is this table.
    ''' </summary>
    Private Sub InitGridTable()
        Dim column As DataColumn
        Dim LinksTable As DataTable

        LinksTable = New DataTable()

        column = New DataColumn(AppStr.GUI.GridOutlook, GetType(String))
        LinksTable.Columns.Add(column)

        column = New DataColumn(AppStr.GUI.GridAct, GetType(String))
        LinksTable.Columns.Add(column)

        Logic.DataSet_ActLookLinks.Tables.Add(LinksTable)

        GridField.DataSource = Logic.DataSet_ActLookLinks
        GridField.DataMember = Logic.DataSet_ActLookLinks.Tables(0).TableName

        ' RetrieveStructure creates the grid columns from the bound table, so the column settings
        ' below must follow it.
        GridField.RetrieveStructure()
        GridField.Tables(0).Columns(0).EditType = Janus.Windows.GridEX.EditType.NoEdit ' Outlook ReadOnly
        GridField.Tables(0).Columns(0).Width = 340
        GridField.Tables(0).Columns(1).Width = 230
        GridField.Tables(0).Columns(1).EditType = Janus.Windows.GridEX.EditType.DropDownList ' ACT!:


        GridField.Tables(0).Columns(1).HasValueList = True
        GridField.Tables(0).Columns(1).LimitToList = True
        GridField.Tables(0).Columns(1).DefaultValue = AppStr.GUI.ValueNoActField
        Dim ValueListItem As Janus.Windows.GridEX.GridEXValueListItem
        Dim ValueList As Janus.Windows.GridEX.GridEXValueListItemCollection
        ValueList = GridField.Tables(0).Columns(1).ValueList
        Dim i As Integer
        ' Every ACT field uses its display name as both text and stored value, so the grid cells
        ' hold display names.
        For i = 0 To Logic.ActFields.Count - 1
            With Logic.ActFields(i)
                ValueListItem = New Janus.Windows.GridEX.GridEXValueListItem
                ValueListItem.Text = .DisplayName
                ValueListItem.Value = .DisplayName
                ValueList.Add(ValueListItem)
            End With
        Next

        ' Adds the "no field" entry, whose stored value is "-", before the list is sorted together
        ' with the field names.
        ValueListItem = New Janus.Windows.GridEX.GridEXValueListItem()
        ValueListItem.Text = AppStr.GUI.ValueNoActField
        ValueListItem.Value = "-" ' "(k. Zuordnung)"
        ValueList.Add(ValueListItem)
        ValueList.Sort()

    End Sub

    Private Sub SetLanguage()

        Try
            Dim v As Version
            Dim str As String
            v = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
            str = gLicenser.KeyData.Name1.Trim
            ' Rebuilds the caption in the new language the same way Start does; without license
            ' data the caption stays as it was.
            Text = "ActLook " & v.Major.ToString & "." & Format(v.Minor, "00") & AppStr.GUI.LicenseInfo.Replace("#1", gLicenser.KeyData.Licenses).Replace("#2", str)
            LicenseToGUI(False)
        Catch
            ' Box-Header in Free Version anpassen
        End Try

        UiTabPage1.Text = AppStr.GUI.Tab1
        UiTabPage2.Text = AppStr.GUI.Tab2
        UiTabPage5.Text = AppStr.GUI.Tab3
        UiTabPage6.Text = AppStr.GUI.Tab4

        lblNFR.Text = AppStr.GUI.NFRInfo

        ' Tab Outlook:
        GroupBoxMain.Text = AppStr.GUI.GroupBoxMain
        CheckBoxAddContacts.Text = AppStr.GUI.CheckBoxAddContacts
        CheckBoxSetMarks.Text = AppStr.GUI.CheckBoxSetMarks
        CheckBoxAddNotes.Text = AppStr.GUI.CheckBoxAddNotes
        CheckBoxAddHistory.Text = AppStr.GUI.CheckBoxAddHistory
        CheckBoxAddActivities.Text = AppStr.GUI.CheckBoxAddActivities
        LabelNotesDate.Text = AppStr.GUI.LabelNoteDates
        labelActivityDate.Text = AppStr.GUI.LabelActivityDates
        LabelHistoryDate.Text = AppStr.GUI.LabelHistoryDates

        cmdRefresh.ToolTipText = AppStr.GUI.cmdRefresh
        cmdProgressBreak.ToolTipText = AppStr.GUI.cmdCancel
        cmdOutlookDelete.Text = AppStr.GUI.cmdOutlookDelete
        cmdOutlookExport.Text = AppStr.GUI.cmdOutlookExport

        ' Tab Options:
        CheckboxLeadingZeros.Text = AppStr.GUI.CheckBoxLeadingZeros


        chkSuppressCountryCode.Text = AppStr.GUI.CheckBoxCountryCode
        optCountryCodePlus.Text = AppStr.GUI.CountryCodePlus
        optCountryCode00.Text = AppStr.GUI.CountryCode00
        optCountryCodeOnly.Text = AppStr.GUI.CountryCodeOnly

        ' Tab Mapping
        If Logic.GridLangID.Length > 0 Then
            Logic.DataSet_ActLookLinks.Tables(0).Columns(0).Caption = AppStr.GUI.GridOutlook
            GridField.Tables(0).Columns(0).Caption = AppStr.GUI.GridOutlook

            Logic.DataSet_ActLookLinks.Tables(0).Columns(1).Caption = AppStr.GUI.GridAct
            GridField.Tables(0).Columns(1).Caption = AppStr.GUI.GridAct

            GridField.Tables(0).Columns(1).DefaultValue = AppStr.GUI.ValueNoActField
            ' Relabels the value-list entry at index 0 with the "no field" text of the new
            ' language.
            GridField.Tables(0).Columns(1).ValueList.Item(0).Text = AppStr.GUI.ValueNoActField

            Logic.OutlookFields.LoadFromDataSet(Logic.DataSet_ActLookLinks, Logic.ActFields)
            Logic.OutlookFields.UpdateDataSet(Logic.DataSet_ActLookLinks, Logic.ActFields)
            Logic.GridLangID = AppStr.Language.ID
        End If
        cmdFieldLoad.Text = AppStr.GUI.cmdFieldLoad
        cmdFieldDefSave.Text = AppStr.GUI.cmdFieldDefSave
        cmdFieldSave.Text = AppStr.GUI.cmdFieldSave

        ' Tab Reg:
        If gLicenser.Licensed Then
            LabelRegistered.Text = AppStr.GUI.LabelReg_Registered
        Else
            LabelRegistered.Text = AppStr.GUI.LabelReg_Unregistered
        End If
        LabelRegName1.Text = AppStr.GUI.LabelReg_Name1
        LabelRegName2.Text = AppStr.GUI.LabelReg_Name2
        LabelRegName3.Text = AppStr.GUI.LabelReg_Name3
        LabelRegkey.Text = AppStr.GUI.LabelReg_KeyID

        cmdRegister.Text = AppStr.GUI.cmdRegister
        cmdManual.Text = AppStr.GUI.cmdManual
        cmdUpdate.Text = AppStr.GUI.cmdUpdate

        OpenFileDialog.Title = AppStr.GUI.OpenFileDialogTitle
        SaveFileDialog.Title = AppStr.GUI.SaveFileDialogTitle
        OpenFileDialog.Filter = AppStr.GUI.FileDialogFilter
        SaveFileDialog.Filter = AppStr.GUI.FileDialogFilter


        chkLastHistories.Text = AppStr.GUI.OrTheLast
        chkLastNotes.Text = AppStr.GUI.OrTheLast
        optCurrentLookUp.Text = AppStr.GUI.CurrentLookUp
        optAllContacts.Text = AppStr.GUI.AllContacts
        optCurrentContact.Text = AppStr.GUI.CurrentContact
        optGroup.Text = AppStr.GUI.Group
        LabelEntriesHistory.Text = AppStr.GUI.Entries
        LabelEntriesNotes.Text = AppStr.GUI.Entries
        labelActivityDateEnd.Text = AppStr.GUI.ActivityEnd
        cmdActivityTypes.Text = AppStr.GUI.OlType ' "Types"
        cmdActivityUsers.Text = AppStr.GUI.OlUser ' "Users"
        chkAddBirthdayToDo.Text = AppStr.GUI.AddBirthdayToDo
        chkFromActivity.Text = AppStr.GUI.FromActivity
        lblDaysinthfuture.Text = AppStr.GUI.DaysInTheFuture
    End Sub

    ''' <summary>
    ''' Cancelling the dialog changes nothing. The grid is read back first, so the file's mappings
    ''' are applied on top of the current edits. A False result from LoadFromFile shows an error and
    ''' leaves the table unchanged.
    ''' </summary>
    Private Sub cmdFieldLoad_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdFieldLoad.Click
        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Logic.OutlookFields.LoadFromDataSet(Logic.DataSet_ActLookLinks, Logic.ActFields)
            If Logic.OutlookFields.LoadFromFile(OpenFileDialog.FileName, Logic.ActFields) Then
                Logic.OutlookFields.UpdateDataSet(Logic.DataSet_ActLookLinks, Logic.ActFields)
            Else
                clsLog.Show(AppStr.ErrorMsg.LoadActLookLinks, MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub cmdFieldDefSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFieldDefSave.Click
        ' Saves to AppStr.Path.Def, the file Start loads at startup, so these mappings become the
        ' defaults for the next start.
        cmdFieldSave_do(AppStr.Path.Def)
    End Sub

    Private Sub cmdFieldSave_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdFieldSave.Click
        ' With AddExtension on, a name typed without an extension gets ".xml".
        SaveFileDialog.AddExtension = True
        SaveFileDialog.DefaultExt = ".xml"
        If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cmdFieldSave_do(SaveFileDialog.FileName)
        End If
    End Sub

    Private Sub cmdFieldSave_do(ByVal FileName As String)
        ' Copies the grid rows into OutlookFields first, so edits made in the grid are what
        ' SaveToFile writes.
        Logic.OutlookFields.LoadFromDataSet(Logic.DataSet_ActLookLinks, Logic.ActFields)
        If Not Logic.OutlookFields.SaveToFile(FileName, Logic.ActFields) Then
            clsLog.Show(AppStr.ErrorMsg.SaveActLookLinks, MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub LicenseToGUI(ByVal FromGUI As Boolean)
        ' The EndsWith check keeps the demo suffix from being added twice when this runs again,
        ' e.g. after a language change.
        If Not gLicenser.Licensed AndAlso Not Text.EndsWith(AppStr.GUI.Demo) Then
            Text &= AppStr.GUI.Demo
        End If
    End Sub


    Private Sub cmdRegister_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        ' Counts clicks: the first two raise LicTryouts from 0 to 1 and from 1 to 2, and the third
        ' click disables and hides the button.
        If LicTryouts < 2 Then
            LicTryouts += 1

            LicenseToGUI(True)        ' Caption-Suffix

        Else
            cmdRegister.Enabled = False
            cmdRegister.Visible = False
        End If
    End Sub

    Private Sub GetActFields()
        Dim fields() As Act.Framework.Contacts.ContactFieldDescriptor

        fields = ACTAPP.ActFramework.Contacts.GetContactFieldDescriptors

        ' Clearing first keeps a repeated call from duplicating fields.
        Logic.ActFields.Clear()
        Dim fieldtyp As String
        For Each fielddescriptor As Act.Framework.Contacts.ContactFieldDescriptor In fields
            fieldtyp = "-"
            ' Only the listed field types are kept; any other type leaves "-" and the field is
            ' skipped.
            Select Case fielddescriptor.ACTFieldType
                Case Act.Framework.Database.FieldDataType.Character10, _
                    Act.Framework.Database.FieldDataType.Character20, _
                    Act.Framework.Database.FieldDataType.Character255, _
                    Act.Framework.Database.FieldDataType.Character50
                    fieldtyp = AppStr.Typ.T_String
                Case Act.Framework.Database.FieldDataType.Date
                    fieldtyp = AppStr.Typ.T_Date
                Case Act.Framework.Database.FieldDataType.Email
                    fieldtyp = AppStr.Typ.ActEmail
                Case Act.Framework.Database.FieldDataType.Phone
                    fieldtyp = AppStr.Typ.ActPhone
                Case Act.Framework.Database.FieldDataType.URL
                    fieldtyp = AppStr.Typ.ActUrl
                Case Act.Framework.Database.FieldDataType.AnnualDate
                    fieldtyp = AppStr.Typ.ActAnnualEvent
                Case Act.Framework.Database.FieldDataType.Bit
                    fieldtyp = AppStr.Typ.ActYesNo

            End Select

            If fieldtyp <> "-" Then
                ' The key is table name and column name joined by a dot.
                Dim s As New clsActField(fielddescriptor.DisplayName, fielddescriptor.TableName & "." & fielddescriptor.ColumnName, fieldtyp)
                Logic.ActFields.Add(s)

                If fielddescriptor.Name = "TBL_CONTACT.BUSINESS_LINE1" Then
                    Dim s2 As New clsActField(fielddescriptor.DisplayName & " 1-3", fielddescriptor.Name.Replace("1", "*"), fieldtyp)
                    Logic.ActFields.Add(s2)
                End If
                If fielddescriptor.Name = "TBL_CONTACT.HOME_LINE1" Then
                    Dim s2 As New clsActField(fielddescriptor.DisplayName & " 1-3", fielddescriptor.Name.Replace("1", "*"), fieldtyp)
                    Logic.ActFields.Add(s2)
                End If
            End If
        Next
    End Sub

    Private Sub cmdRefresh_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Ignored while Logic.ProgbarMode is set.
        If Not Logic.ProgbarMode Then
            ' Outlook Top Folder:
            Dim s As String = ComboOutlookFolder.Text
            InsertOutlookFolders()
            If Logic.OutlookFolders.Count < 1 Then
                clsLog.Show(AppStr.ErrorMsg.NoOutlookFolder, MsgBoxStyle.Critical)
            ElseIf Logic.OutlookFolders.IndexByName(s, 0, False) >= 0 Then
                ComboOutlookFolder.Text = s
            End If
            ' Outlook Calendar:
            If comboOutlookFolderCalendar.Items.Count > 0 Then comboOutlookFolderCalendar.SelectedIndex = 0
            ' Outlook Task:
            If comboOutlookFolderTask.Items.Count > 0 Then comboOutlookFolderTask.SelectedIndex = 0

        End If
    End Sub

End Class
