' Fills three folder pickers from Outlook folder lists that Logic reads for contact, appointment
' and task items, and keeps those lists on Logic for later lookups by name. Long work reports
' progress through shared Logic state: Progbar_Init sets the range and starts TimerProgress,
' worker code changes Logic.ProgbarValue, each tick copies it to the bar, and Progbar_Close resets
' everything. While Logic.ProgbarMode is set, the tab is pinned to UiTabPage1 and the delete
' button ignores clicks. The delete loop checks Logic.BreakPressed, which the break button sets,
' to decide whether to stop early.
Imports Act.Shared



Partial Public Class formMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds all three lists from scratch. Any exception skips the remaining steps and shows
    ''' only its message, so later pickers can stay empty.
    ''' </summary>
    Private Sub InsertOutlookFolders()
        Try
            ' Precondition:  Nothing
            ' Postcondition: Outlook Folder List was refreshed

            ComboOutlookFolder.Items.Clear()
            ' Clearing Text as well as Items drops an old name that might no longer match any
            ' listed folder.
            ComboOutlookFolder.Text = String.Empty

            comboOutlookFolderCalendar.Items.Clear()
            comboOutlookFolderCalendar.Text = String.Empty

            comboOutlookFolderTask.Items.Clear()
            comboOutlookFolderTask.Text = String.Empty

            ' cmdOutlookDelete_Click later searches this contact folder list by the combo text.
            Logic.OutlookFolders = Logic.ReadOutlookFolders(Microsoft.Office.Interop.Outlook.OlItemType.olContactItem)
            Dim i As Integer
            Dim FolderName As String
            Dim ComboItem As Janus.Windows.EditControls.UIComboBoxItem
            For i = 0 To Logic.OutlookFolders.Count - 1
                FolderName = Logic.OutlookFolders.Item(i).Name
                Log("Activities Folder " & FolderName)
                ComboItem = New Janus.Windows.EditControls.UIComboBoxItem
                ComboItem.Text = FolderName
                ' Text and Value both hold the name, so the picker's text is exactly what
                ' IndexByName receives.
                ComboItem.Value = FolderName
                ComboOutlookFolder.Items.Add(ComboItem)
            Next

            ' GetActivitiesFolder searches this list.
            Logic.OutlookFoldersActivities = Logic.ReadOutlookFolders(Microsoft.Office.Interop.Outlook.OlItemType.olAppointmentItem)
            For i = 0 To Logic.OutlookFoldersActivities.Count - 1
                FolderName = Logic.OutlookFoldersActivities.Item(i).Name
                Log("Calendar Folder " & FolderName)
                ComboItem = New Janus.Windows.EditControls.UIComboBoxItem
                ComboItem.Text = FolderName
                ComboItem.Value = FolderName
                comboOutlookFolderCalendar.Items.Add(ComboItem)
            Next

            ' GetTaskFolder searches this list.
            Logic.OutlookFoldersTask = Logic.ReadOutlookFolders(Microsoft.Office.Interop.Outlook.OlItemType.olTaskItem)
            For i = 0 To Logic.OutlookFoldersTask.Count - 1
                FolderName = Logic.OutlookFoldersTask.Item(i).Name
                Log("Task Folder " & FolderName)
                ComboItem = New Janus.Windows.EditControls.UIComboBoxItem
                ComboItem.Text = FolderName
                ComboItem.Value = FolderName
                comboOutlookFolderTask.Items.Add(ComboItem)
            Next


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Call this before a long loop and pair it with Progbar_Close. It clears any break request
    ''' left from an earlier run, and setting ProgbarMode locks the tab and blocks re-entry.
    ''' </summary>
    Private Sub Progbar_Init(ByVal mini As Integer, ByVal maxi As Integer)
        ' Precondition:  mini/maxi specifies the Progressbarrange
        ' Postcondition: Progressbar was initialized with this range

        Logic.BreakPressed = False
        Logic.ProgbarMode = True
        Logic.ProgbarValue = mini
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        MainTab.SelectedTab = UiTabPage1
        ' Setting Minimum and Maximum before Value keeps Value inside the new range.
        ProgressBarMain.Minimum = mini
        ProgressBarMain.Maximum = maxi
        ProgressBarMain.Value = mini
        TimerProgress.Enabled = True
    End Sub


    ''' <summary>
    ''' Only stores the value. The bar changes on the next timer tick, so worker code never touches
    ''' the control.
    ''' </summary>
    Private Sub Progbar_Set(ByVal val As Integer)
        ' Precondition:  val specifies the Progressbarvalue
        ' Postcondition: Progressbar was set to this value
        Logic.ProgbarValue = val
    End Sub

    Private Sub Progbar_Add(ByVal val As Integer)
        ' Precondition:  val specifies the Progressbarrange
        ' Postcondition: Progressbar was incremented with this value
        Logic.ProgbarValue += val
    End Sub


    ''' <summary>
    ''' The timer is stopped first so no tick can write a value after the range is reset to 0 to
    ''' 1000.
    ''' </summary>
    Private Sub Progbar_Close()
        ' Postcondition: Progressbar is set back
        TimerProgress.Enabled = False 'disabled
        ProgressBarMain.Minimum = 0
        ProgressBarMain.Maximum = 1000
        ProgressBarMain.Value = 0
        Me.Cursor = Windows.Forms.Cursors.Default
        Logic.ProgbarMode = False
    End Sub

    Private Sub TimerProgress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerProgress.Tick
        ' The copied value must lie within the range set by Progbar_Init.
        ProgressBarMain.Value = Logic.ProgbarValue
    End Sub

    Private Sub cmdProgressBreak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProgressBreak.Click
        ' Only sets a flag. The running loop sees it the next time it pumps messages and checks.
        Logic.BreakPressed = True
    End Sub

    Private Sub MainTab_SelectedTabChanged(ByVal sender As Object, ByVal e As Janus.Windows.UI.Tab.TabEventArgs) Handles MainTab.SelectedTabChanged
        If Logic.ProgbarMode Then
            MainTab.SelectedTab = UiTabPage1
        End If

    End Sub
    Private Sub cmdOutlookDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutlookDelete.Click
        ' DoEvents inside the delete loop can dispatch this click again, so it is ignored while
        ' progress mode is active.
        If Logic.ProgbarMode Then Exit Sub

        Dim i As Integer

        cmdProgressBreak.Focus()

        Dim boOK As Boolean = True
        Dim cntDel As Integer = 0

        If Logic.OutlookFolders.Count < 1 Then
            clsLog.Show(AppStr.ErrorMsg.NoOutlookFolder, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' A negative index means the combo text matches no listed contact folder.
        i = Logic.OutlookFolders.IndexByName(ComboOutlookFolder.Text.ToString, 0, False)
        If i < 0 Then
            clsLog.Show(AppStr.ErrorMsg.NoFolderChoosen, MsgBoxStyle.Critical)
            Exit Sub
        End If


        If clsLog.Show(AppStr.Request.Delete, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        Dim xFolder As Microsoft.Office.Interop.Outlook.MAPIFolder = Logic.OutlookFolders(i).Folder
        ' The count is read once and serves as both the progress maximum and the loop start.
        Dim nAnzahl As Integer = xFolder.Items.Count

        Progbar_Init(0, nAnzahl)

        Log("Delete from " & nAnzahl & " contacts.")
        Log("Delete contacts from act.")

        Dim oRange As Object
        oRange = xFolder.Items

        Dim colItem As Object

        ' y sets how often the UI is pumped, about 150 times per run. For example, 3000 items give
        ' y = 20, so DoEvents runs at i = 3000, at every multiple of 20, and at i = 1. Below 150
        ' items y becomes 1, so it runs on every item.
        Dim y As Integer = nAnzahl \ 150
        If y < 1 Then y = 1

        ' Items are indexed from 1. Walking down from the last index means a deletion never shifts
        ' the indices still to be visited.
        For i = nAnzahl To 1 Step -1
            Try
                ' Errors in progress or break handling are swallowed here, so they do not count as
                ' a failed delete.
                Try
                    Progbar_Add(1)
                    If i Mod y = 0 Or i = nAnzahl Or i = 1 Then
                        System.Windows.Forms.Application.DoEvents()
                        If Logic.BreakPressed Then
                            Logic.BreakPressed = False
                            ' Yes ends the loop. No carries on. The message includes the number
                            ' deleted so far.
                            If clsLog.Show(AppStr.Request.DelCancel & cntDel.ToString & AppStr.Request.DelCancel2, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                Exit For
                            End If
                        End If
                    End If

                Catch ex2 As System.Exception

                End Try

                colItem = oRange.item(i)
                If colItem IsNot Nothing Then
                    If colItem.OrganizationalIDNumber IsNot Nothing Then
                        ' Only items whose OrganizationalIDNumber passes Logic.IsIDKey are
                        ' deleted, and all others stay.
                        If Logic.IsIDKey(colItem.OrganizationalIDNumber) Then
                            colItem.Delete
                            cntDel += 1
                        End If
                    End If
                End If

            Catch ex As Exception
                Log("Delete # " & i & " " & ex.Message)
                ' A failure marks the run as not OK, but the loop moves on to the next item.
                boOK = False
            End Try

            Try
                ' Releases this item's COM reference. Errors, such as an empty reference, are
                ' ignored.
                Runtime.InteropServices.Marshal.ReleaseComObject(colItem)
            Catch
            End Try
        Next

        oRange = Nothing
        Log("Deleted " & cntDel & " contacts.")

        ' Closed before the final message so the cursor and timer are reset while it is shown.
        Progbar_Close()

        If boOK Then
            clsLog.Show(AppStr.HintMsg.Done & cntDel.ToString & AppStr.HintMsg.Deleted, MsgBoxStyle.Information)
        Else
            clsLog.Show(AppStr.ErrorMsg.OutlookDelete, MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub ShowStatus(Msg As String)
        lblStatus.Text = Msg
        lblStatus.Refresh()
        ' DoEvents lets the label repaint and pending input run during long work.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Function GetActivitiesFolder() As clsOlFolder
        ' A blank configured name skips the search.
        If Logic.Config.ActivitiesFolder.Trim <> "" Then
            For i As Integer = 0 To Logic.OutlookFoldersActivities.Count - 1
                Dim z As clsOlFolder = Logic.OutlookFoldersActivities.Item(i)
                ' The match ignores case and surrounding spaces on both names.
                If z.Name.ToUpper.Trim = Logic.Config.ActivitiesFolder.Trim.ToUpper Then Return z
            Next
        End If
        ' Falls back to the first folder when no name is configured or no name matches.
        Return Logic.OutlookFoldersActivities.Item(0)
    End Function

    Private Function GetTaskFolder() As clsOlFolder
        If Logic.Config.TaskFolder.Trim <> "" Then
            For i As Integer = 0 To Logic.OutlookFoldersTask.Count - 1
                Dim z As clsOlFolder = Logic.OutlookFoldersTask.Item(i)
                If z.Name.ToUpper.Trim = Logic.Config.TaskFolder.Trim.ToUpper Then Return z
            Next
        End If
        ' Same fallback as GetActivitiesFolder: the first task folder.
        Return Logic.OutlookFoldersTask.Item(0)
    End Function


End Class
