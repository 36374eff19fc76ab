Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices

Imports Act.Framework.Contacts

Partial Public Class formMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the contact through AM and returns its business phone, trimmed, with one leading
    ''' space so it can be appended to other text. The field value passes through AM.nz with an
    ''' empty-string default. Any exception, such as an unknown ID, is swallowed and yields the
    ''' initial empty string, so callers get "" on failure.
    ''' </summary>
    Private Function GetPhone(ByVal ID As Guid) As String
        Dim oActPhone As String = ""
        Try
            Dim oContact As Contact = AM.GetContactByID(ID)
            oActPhone = " " & Trim(CStr(AM.nz(oContact.Fields("TBL_CONTACT.BUSINESS_PHONE", True), "")))
        Catch ex As Exception

        End Try
        Return oActPhone


    End Function

    Private Sub cmdManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdManual.Click
        Try
            ' Opens the manual path with the shell's default handler; a missing file or handler
            ' shows the exception text instead of ending the click.
            System.Diagnostics.Process.Start(AppStr.Path.Manual)
        Catch ex As Exception
            clsLog.Show(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Try
            ' Starts the update program minimized with focus; a launch failure shows a fixed
            ' message rather than the exception text.
            Shell(AppStr.Path.Update, AppWinStyle.MinimizedFocus)
        Catch ex As Exception
            clsLog.Show(AppStr.ErrorMsg.CantOpenUpdateExe, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub PictureBoxCRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Same target as cmdHomePage_Click, opened in the default browser.
    ''' </summary>
    Private Sub linkWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkWebsite.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor.example")
    End Sub

    ''' <summary>
    ''' Same action as cmdMail_Click: the mailto scheme opens the default mail program.
    ''' </summary>
    Private Sub linkeMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkeMail.LinkClicked
        System.Diagnostics.Process.Start("Mailto:info@vendor.example")
    End Sub

    Private Sub cmdHomePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHomePage.Click
        System.Diagnostics.Process.Start("http://www.vendor.example")
    End Sub

    Private Sub cmdMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMail.Click
        System.Diagnostics.Process.Start("Mailto:info@vendor.example")
    End Sub

    ''' <summary>
    ''' The shared string table must switch before SetLanguage reapplies texts; the reverse order
    ''' would reapply the old language.
    ''' </summary>
    Private Sub cmdLangDeutsch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLangDeutsch.Click
        AppStr.ChangeLanguage(AppStr.Language.Deutsch)
        Me.SetLanguage()
    End Sub

    Private Sub cmdLangEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLangEnglish.Click
        AppStr.ChangeLanguage(AppStr.Language.English)
        Me.SetLanguage()
    End Sub

    Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick

        Start()

    End Sub

    Private Sub CheckBoxAddActivities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAddActivities.Click

    End Sub

    ''' <summary>
    ''' Runs on every checked change, so the dependent options follow the checkbox at once.
    ''' </summary>
    Private Sub CheckBoxAddContacts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAddContacts.CheckedChanged
        SetContactMode()
    End Sub

    ''' <summary>
    ''' Enables the history, notes, phone-format and marking options only while CheckBoxAddContacts
    ''' is checked. Disabling blocks edits but keeps each control's current value.
    ''' </summary>
    Private Sub SetContactMode()

        CheckBoxAddHistory.Enabled = CheckBoxAddContacts.Checked
        CheckBoxAddNotes.Enabled = CheckBoxAddContacts.Checked
        CheckboxLeadingZeros.Enabled = CheckBoxAddContacts.Checked
        chkSuppressCountryCode.Enabled = CheckBoxAddContacts.Checked
        CheckBoxSetMarks.Enabled = CheckBoxAddContacts.Checked
        LabelNotesDate.Enabled = CheckBoxAddContacts.Checked
        ComboNotesDate.Enabled = CheckBoxAddContacts.Checked
        ComboHistoryDate.Enabled = CheckBoxAddContacts.Checked
        LabelHistoryDate.Enabled = CheckBoxAddContacts.Checked
        chkLastHistories.Enabled = CheckBoxAddContacts.Checked
        chkLastNotes.Enabled = CheckBoxAddContacts.Checked
        udNotes.Enabled = CheckBoxAddContacts.Checked
        udHistory.Enabled = CheckBoxAddContacts.Checked
        LabelEntriesHistory.Enabled = CheckBoxAddContacts.Checked
        LabelEntriesNotes.Enabled = CheckBoxAddContacts.Checked
        optCountryCodePlus.Enabled = CheckBoxAddContacts.Checked
        optCountryCode00.Enabled = CheckBoxAddContacts.Checked
        optCountryCodeOnly.Enabled = CheckBoxAddContacts.Checked

    End Sub

    ''' <summary>
    ''' Replaces only missing values: Nothing or DBNull give ReplaceValue, anything else comes back
    ''' unchanged. For example, nz(DBNull.Value, "") gives "", but nz(0, "") gives 0 and nz("", "x")
    ''' gives "".
    ''' </summary>
    Public Function nz(ByVal Value As Object, ByVal ReplaceValue As Object) As Object
        If Value Is Nothing Then
            nz = ReplaceValue
        ElseIf Value.GetType Is GetType(System.DBNull) Then
            nz = ReplaceValue
        Else
            nz = Value
        End If
    End Function

    Private Sub ComboOutlookFolder_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboOutlookFolder.SelectedValueChanged
        Try
            ' Saves the chosen contact folder name as the last folder; empty text is not stored.
            ' When SelectedItem is Nothing, as after Items.Clear, the exception is swallowed and
            ' the saved name stays.
            If ComboOutlookFolder.SelectedItem.Text <> "" Then Logic.Config.LastFolder = ComboOutlookFolder.SelectedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboActivityDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboActivityDate.ValueChanged

        ' Keeps the start from passing the end: a start set after the end pushes the end to one
        ' year after the new start. Writing the end raises its own handler, but the pair is then
        ' in order, so it stops there.
        If ComboActivityDate.Value > ComboActivityDateEnd.Value Then
            ComboActivityDateEnd.Value = ComboActivityDate.Value.AddYears(1)
        End If

    End Sub

    Private Sub ComboActivityDateEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboActivityDateEnd.ValueChanged

        ' Mirror rule: an end set before the start pulls the start to one year before the new end.
        If ComboActivityDateEnd.Value < ComboActivityDate.Value Then
            ComboActivityDate.Value = ComboActivityDateEnd.Value.AddYears(-1)
        End If

    End Sub

    Private Sub cmdActivityTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivityTypes.Click
        ' Hands the dialog this form's AM instance; ShowDialog blocks until the dialog closes.
        Dim Dialog As New formActivityTypes(Me.AM)
        Dialog.ShowDialog(Me)
    End Sub

    Private Sub comboOutlookFolderCalendar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboOutlookFolderCalendar.SelectedIndexChanged
        Try
            ' When the selection is cleared while items exist, the first folder is reselected.
            ' Setting index 0 raises this event again, but the condition is then false.
            If comboOutlookFolderCalendar.SelectedIndex = -1 And comboOutlookFolderCalendar.Items.Count > 0 Then
                comboOutlookFolderCalendar.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub comboOutlookFolderTask_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboOutlookFolderTask.SelectedIndexChanged
        Try
            ' Same reselect-first rule for the task folder list.
            If comboOutlookFolderTask.SelectedIndex = -1 And comboOutlookFolderTask.Items.Count > 0 Then
                comboOutlookFolderTask.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdActivityUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivityUsers.Click
        Dim Dialog As New formActivityUsers(Me.AM)
        Dialog.ShowDialog(Me)
    End Sub

    Private Sub chkFromActivity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFromActivity.CheckedChanged

        ' Checking sets the range from today to today plus upDaysActivity days, e.g. 14 gives two
        ' weeks ahead. The end is written last, so it overrides any one-year push made by the
        ' start handler. Unchecking leaves the last range.
        If chkFromActivity.Checked Then
            ComboActivityDate.Value = Now.Date
            ComboActivityDateEnd.Value = Now.Date.AddDays(upDaysActivity.Value)
        End If

    End Sub

    Private Sub upDaysActivity_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles upDaysActivity.ValueChanged

        ' The same range is recomputed when the day count changes, but only while chkFromActivity
        ' is checked.
        If chkFromActivity.Checked Then
            ComboActivityDate.Value = Now.Date
            ComboActivityDateEnd.Value = Now.Date.AddDays(upDaysActivity.Value)
        End If

    End Sub
End Class
