''' <summary>
''' Lets the user choose for each CRM activity type whether the export skips it, writes it as a
''' task or as a calendar item. OK stores the type GUIDs in Config.ExportNone, ExportTask and
''' ExportCalendar, which the export reads with IndexOf; Cancel changes nothing.
''' </summary>
Public Class formActivityTypes
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelTypes As Panel
    Friend WithEvents cmdOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdCancel As Janus.Windows.EditControls.UIButton
    ''' <summary>One combo per activity type; its Tag holds the type's GUID.</summary>
    Friend Combos As New List(Of Janus.Windows.EditControls.UIComboBox)

    Public Sub New(ByVal AM As ActManager)
        InitializeComponent()
        Text = AppStr.GUI.OlType
        For Each t As Act.Framework.Activities.ActivityType In AM.AppFramework.Activities.GetActivityTypes()
            Dim strID As String = t.ActivityTypeGuid.ToString
            Dim Combo As New Janus.Windows.EditControls.UIComboBox
            Combo.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
            Combo.Location = New Point(170, 26 * Combos.Count)
            Combo.Width = 150
            Combo.Tag = strID
            Combo.Items.Add(AppStr.GUI.OlNone, 0)
            Combo.Items.Add(AppStr.GUI.OlTask, 1)
            Combo.Items.Add(AppStr.GUI.OlCalendar, 2)
            ' The same order as the export: none before task, and calendar for every other type.
            If Logic.Config.ExportNone.IndexOf(strID) > -1 Then
                Combo.SelectedIndex = 0
            ElseIf Logic.Config.ExportTask.IndexOf(strID) > -1 Then
                Combo.SelectedIndex = 1
            Else
                Combo.SelectedIndex = 2
            End If
            PanelTypes.Controls.Add(New Label With {.Text = t.Name, .Location = New Point(0, 26 * Combos.Count + 3), .Size = New Size(165, 20)})
            PanelTypes.Controls.Add(Combo)
            Combos.Add(Combo)
        Next
    End Sub

    Private Sub InitializeComponent()
        PanelTypes = New Panel With {.AutoScroll = True, .Location = New Point(12, 12), .Size = New Size(330, 230)}
        cmdOK = New Janus.Windows.EditControls.UIButton With {.Text = "OK", .Location = New Point(186, 250), .Size = New Size(75, 23)}
        cmdCancel = New Janus.Windows.EditControls.UIButton With {.Text = AppStr.GUI.cmdCancel, .Location = New Point(267, 250), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        ClientSize = New Size(354, 285)
        Controls.AddRange(New Control() {PanelTypes, cmdOK, cmdCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Logic.Config.ExportNone = ""
        Logic.Config.ExportTask = ""
        Logic.Config.ExportCalendar = ""
        For Each Combo As Janus.Windows.EditControls.UIComboBox In Combos
            Select Case Combo.SelectedIndex
                Case 0 : Logic.Config.ExportNone &= Combo.Tag & "|"
                Case 1 : Logic.Config.ExportTask &= Combo.Tag & "|"
                Case Else : Logic.Config.ExportCalendar &= Combo.Tag & "|"
            End Select
        Next
        DialogResult = DialogResult.OK
    End Sub
End Class
