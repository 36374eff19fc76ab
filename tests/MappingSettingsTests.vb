Imports System.Globalization

''' <summary>
''' The field mapping tab, the language buttons and the settings kept across starts.
''' </summary>
Public Class MappingSettingsTests

    ''' <summary>
    ''' Table rows follow the order of Logic.OutlookFields, so an Outlook field's index picks its
    ''' row. Column 0 holds the Outlook label and column 1 the chosen CRM field's display name.
    ''' </summary>
    Private Shared Function GridRow(ByVal OlField As String) As DataRow
        Return Logic.DataSet_ActLookLinks.Tables(0).Rows(Logic.OutlookFields.IndexByFieldName(OlField))
    End Function

    ''' <summary>
    ''' Looks up a CRM field by its table.column name and returns the display name, which is what
    ''' column 1 of the grid stores.
    ''' </summary>
    Private Shared Function ActDisplay(ByVal FieldName As String) As String
        Return Logic.ActFields(Logic.ActFields.IndexByFieldName(FieldName)).DisplayName
    End Function

    ''' <summary>
    ''' Writes text into a new temporary file and returns its path, which is then fed to LoadConfig
    ''' or LoadFromFile.
    ''' </summary>
    Private Shared Function TempFile(ByVal Text As String) As String
        Dim Name As String = IO.Path.GetTempFileName
        IO.File.WriteAllText(Name, Text)
        Return Name
    End Function

    <Fact>
    Public Sub DefaultMappingSavedInTheGridIsUsedAfterRestart()
        Dim Main As formMain = StartPlugin()
        ' Maps the full name to the last-name field and clears the company mapping with "-", then
        ' saves through the mapping tab's button.
        GridRow(AppStr.Ol.Cls.FullName)(1) = ActDisplay("TBL_CONTACT.LASTNAME")
        GridRow(AppStr.Ol.Cls.CompanyName)(1) = "-"
        Main.MainTab.SelectedTab = Main.UiTabPage2
        Main.cmdFieldDefSave.PerformClick()
        Main.Close()

        ' KeepSettings leaves the ActLook_ files in the plug-in folder, so this start reads back
        ' what the first one saved.
        Main = StartPlugin(KeepSettings:=True)
        Try
            Assert.Equal(ActDisplay("TBL_CONTACT.LASTNAME"), GridRow(AppStr.Ol.Cls.FullName)(1))
            ' The "-" pick comes back as the grid's no-field text.
            Assert.Equal(AppStr.GUI.ValueNoActField, GridRow(AppStr.Ol.Cls.CompanyName)(1))
            ' Exporting only the current contact leaves one Contact in the mailbox, which is why
            ' Single is used. Its FullName carries the mapped last name, and CompanyName is absent
            ' because nothing feeds it.
            Main.optCurrentContact.Checked = True
            Main.cmdOutlookExport.PerformClick()
            Dim Contact As XElement = Mailbox().Descendants("Contact").Single
            Assert.Equal("Müxler", Contact.<FullName>.Value)
            Assert.Empty(Contact.<CompanyName>)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LanguageButtonsSwitchGridLabelsKeepingPicks()
        Dim Main As formMain = StartPlugin()
        Try
            ' The English button sets a known starting language. The pick made in column 1 must
            ' survive the switch to German.
            Main.cmdLangEnglish.PerformClick()
            GridRow(AppStr.Ol.Cls.FullName)(1) = ActDisplay("TBL_CONTACT.LASTNAME")
            Main.cmdLangDeutsch.PerformClick()
            ' After the switch, GridLangID, the column 0 labels, the column caption, the no-field
            ' text and the tab title are all German, while column 1 keeps the chosen display name.
            Assert.Equal(AppStr.Language.Deutsch, Logic.GridLangID)
            Assert.Equal(AppStr.Ol.Display_de.FullName, GridRow(AppStr.Ol.Cls.FullName)(0))
            Assert.Equal(ActDisplay("TBL_CONTACT.LASTNAME"), GridRow(AppStr.Ol.Cls.FullName)(1))
            Assert.Equal("Outlook Feld", Main.GridField.Tables(0).Columns(0).Caption)
            Assert.Equal("{kein ACT! Feld zugeordnet}", GridRow(AppStr.Ol.Cls.Email3Address)(1))
            Assert.Equal("Feld-Zuweisung", Main.UiTabPage2.Text)
        Finally
            Main.Close()
        End Try
        ' Closing the window wrote the chosen language into the config file.
        Assert.Contains("<Language>Deutsch</Language>", IO.File.ReadAllText(AppStr.Path.Cfg))

        ' The thread's culture is saved and restored in Finally, because the tests share this
        ' thread.
        Dim Culture As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            ' Passing "-" makes ChangeLanguage choose from the thread's culture: German for de-DE
            ' and English for en-US.
            AppStr.ChangeLanguage("-")
            Assert.Equal(AppStr.Language.Deutsch, AppStr.Language.ID)
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            AppStr.ChangeLanguage("-")
            Assert.Equal(AppStr.Language.English, AppStr.Language.ID)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    <Fact>
    Public Sub SettingsAreSavedOnCloseAndRestored()
        Dim Main As formMain = StartPlugin()
        ' Covers group choice, notes, histories, phone formatting, birthday to-dos and the task
        ' folder. ExportTask is set on Logic.Config directly rather than through a control.
        Main.optGroup.Checked = True
        Main.comboGroup.Text = "Key Accounts"
        Main.CheckBoxAddNotes.Checked = True
        Main.ComboNotesDate.Value = New Date(2020, 5, 17)
        Main.chkLastHistories.Checked = True
        Main.udHistory.Value = 7
        Main.CheckboxLeadingZeros.Checked = True
        Main.optCountryCode00.Checked = True
        Main.chkAddBirthdayToDo.Checked = True
        Main.comboOutlookFolderTask.SelectedIndex = 0
        Logic.Config.ExportTask = "type-guid|"
        ' Closing saves these values, and the restart with KeepSettings loads them back into the
        ' controls and into Config.
        Main.Close()

        Main = StartPlugin(KeepSettings:=True)
        Try
            Assert.True(Main.optGroup.Checked)
            Assert.Equal("Key Accounts", Main.comboGroup.Text)
            Assert.True(Main.CheckBoxAddNotes.Checked)
            ' Only the date part is compared.
            Assert.Equal(New Date(2020, 5, 17), Main.ComboNotesDate.Value.Date)
            Assert.True(Main.chkLastHistories.Checked)
            Assert.Equal(7, Main.udHistory.Value)
            Assert.True(Main.CheckboxLeadingZeros.Checked)
            Assert.True(Main.optCountryCode00.Checked)
            Assert.True(Main.chkAddBirthdayToDo.Checked)
            Assert.Equal("type-guid|", Logic.Config.ExportTask)
            ' ExportUsers holds the current CRM user's ID after the restart, although the test
            ' never set it.
            Assert.Equal(Main.AM.AppFramework.CurrentUser.ID.ToString, Logic.Config.ExportUsers)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LogFileIsWrittenOnlyWithLogSetting()
        Logic.GetAppPath()
        ' The log file sits in the plug-in folder and is named after the Windows user, so it is
        ' deleted first and the existence check sees only this test's writes.
        Dim LogFile As String = IO.Path.Combine(PluginDir, "ActLook_" & Environ("USERNAME") & ".log")
        IO.Directory.CreateDirectory(PluginDir)
        IO.File.Delete(LogFile)
        Try
            ' With WithLog off, Log writes nothing. Loading a config that turns WithLog on makes
            ' the next Log write a line ending in " : heard".
            Logic.Config.WithLog = False
            Logic.Log("quiet")
            Assert.False(IO.File.Exists(LogFile))
            Assert.True(Logic.LoadConfig(TempFile("<ActLookConfig><WithLog>true</WithLog></ActLookConfig>")))
            Logic.Log("heard")
            Assert.EndsWith(" : heard", IO.File.ReadAllText(LogFile).TrimEnd)
        Finally
            ' WithLog is shared, so it is switched off again for the tests that follow.
            Logic.Config.WithLog = False
        End Try
    End Sub

    <Fact>
    Public Sub LoadConfigKeepsGoingOnBadValues()
        ' Every value here is malformed or unknown, yet LoadConfig still returns True. The bad
        ' date becomes Date.MinValue, "2x" gives 2, "many" gives 0, and "yes" turns SetMarks from
        ' True to False.
        Dim Name As String = TempFile("<ActLookConfig><DateNotes>garbage</DateNotes><CountryCodePrefix>2x</CountryCodePrefix>" &
                                      "<LastEntriesNotes>many</LastEntriesNotes><SetMarks>yes</SetMarks><Unknown>1</Unknown></ActLookConfig>")
        Logic.Config.SetMarks = True
        Assert.True(Logic.LoadConfig(Name))
        Assert.Equal(Date.MinValue, Logic.Config.DateNotes)
        Assert.Equal(2, Logic.Config.CountryCodePrefix)
        Assert.Equal(0, Logic.Config.LastEntriesNotes)
        Assert.False(Logic.Config.SetMarks)
        ' An unclosed root cannot be parsed, so LoadConfig returns False.
        Assert.False(Logic.LoadConfig(TempFile("<ActLookConfig>")))
    End Sub

    <Fact>
    Public Sub PasswordsAreNotSavedInPlainText()
        Dim Name As String = TempFile("<ActLookConfig><ActPassword>Plain1</ActPassword></ActLookConfig>")
        Assert.True(Logic.LoadConfig(Name))
        Assert.Equal("Plain1", Logic.Config.ActPassword)
        ' The password read as plain text and a newly set one are saved without either appearing
        ' as written in the file.
        Logic.Config.ProfilePassword = "Geheim2"
        Assert.True(Logic.SaveConfig(Name))
        Assert.DoesNotContain("Plain1", IO.File.ReadAllText(Name))
        Assert.DoesNotContain("Geheim2", IO.File.ReadAllText(Name))
        ' Both are blanked, so the values seen after the reload can only come from the file.
        Logic.Config.ActPassword = ""
        Logic.Config.ProfilePassword = ""
        Assert.True(Logic.LoadConfig(Name))
        Assert.Equal("Plain1", Logic.Config.ActPassword)
        Assert.Equal("Geheim2", Logic.Config.ProfilePassword)
    End Sub

    <Fact>
    Public Sub MappingFileSkipsUnknownNames()
        ' With a one-entry CRM list, index 0 is the last-name field.
        Dim ActFields As New clsActFields
        ActFields.Add(New clsActField("Last Name", "TBL_CONTACT.LASTNAME", AppStr.Typ.T_String))
        Dim Fields As New clsOlFields
        Fields.Init()
        ' Three links: an unknown Outlook name, a valid pair, and a pair whose CRM field is not in
        ' the list.
        Dim Name As String = TempFile("<ActLookLinks><ActLookLink><OutlookFieldName>NoSuchField</OutlookFieldName><ActFieldName>TBL_CONTACT.LASTNAME</ActFieldName></ActLookLink>" &
                                      "<ActLookLink><OutlookFieldName>FullName</OutlookFieldName><ActFieldName>TBL_CONTACT.LASTNAME</ActFieldName></ActLookLink>" &
                                      "<ActLookLink><OutlookFieldName>Title</OutlookFieldName><ActFieldName>TBL_GONE.X</ActFieldName></ActLookLink></ActLookLinks>")
        ' Title is linked beforehand, so the test shows that a link to an unknown CRM field resets
        ' it to -1. The unknown Outlook name is skipped, and the load still returns True.
        Fields.ObjFromFieldName(AppStr.Ol.Cls.Title).ActIndex = 0
        Assert.True(Fields.LoadFromFile(Name, ActFields))
        Assert.Equal(0, Fields.ObjFromFieldName(AppStr.Ol.Cls.FullName).ActIndex)
        Assert.Equal(-1, Fields.ObjFromFieldName(AppStr.Ol.Cls.Title).ActIndex)
        ' Text that is not XML makes LoadFromFile return False.
        Assert.False(Fields.LoadFromFile(TempFile("not xml"), ActFields))
    End Sub

    <Fact>
    Public Sub DataSetRowsAreFoundInTheGridsLanguage()
        Dim ActFields As New clsActFields
        ActFields.Add(New clsActField("Last Name", "TBL_CONTACT.LASTNAME", AppStr.Typ.T_String))
        Dim Fields As New clsOlFields
        Fields.Init()
        Fields.ObjFromFieldName(AppStr.Ol.Cls.FullName).ActIndex = 0
        Dim DS As New DataSet
        DS.Tables.Add().Columns.AddRange({New DataColumn("O"), New DataColumn("A")})
        ' SaveToDataSet fills one row per Outlook field with labels in the current language, and
        ' GridLangID records which language column 0 is in.
        AppStr.ChangeLanguage(AppStr.Language.English)
        Fields.SaveToDataSet(DS, ActFields)
        Logic.GridLangID = AppStr.Language.English
        Dim Row As DataRow = DS.Tables(0).Rows(Fields.IndexByFieldName(AppStr.Ol.Cls.FullName))
        Assert.Equal(AppStr.Ol.Display_en.FullName, Row(0))

        AppStr.ChangeLanguage(AppStr.Language.Deutsch)
        ' UpdateDataSet relabels column 0 in German in place, so the same row object now shows the
        ' German label, while column 1 keeps the CRM display name.
        Fields.UpdateDataSet(DS, ActFields)
        Assert.Equal(AppStr.Ol.Display_de.FullName, Row(0))
        Assert.Equal("Last Name", Row(1))

        ' With "-" in column 1 and German labels, loading while GridLangID still says English
        ' leaves FullName at 0. Once GridLangID is German, the row is found and "-" clears the
        ' link to -1.
        Row(1) = "-"
        Fields.LoadFromDataSet(DS, ActFields)
        Assert.Equal(0, Fields.ObjFromFieldName(AppStr.Ol.Cls.FullName).ActIndex)
        Logic.GridLangID = AppStr.Language.Deutsch
        Fields.LoadFromDataSet(DS, ActFields)
        Assert.Equal(-1, Fields.ObjFromFieldName(AppStr.Ol.Cls.FullName).ActIndex)
        ' AppStr's language is shared, so it is set back to English.
        AppStr.ChangeLanguage(AppStr.Language.English)
    End Sub

End Class
