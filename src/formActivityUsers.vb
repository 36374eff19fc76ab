''' <summary>
''' Lets the user check the CRM users whose activities the export takes. OK stores the checked
''' user IDs in Config.ExportUsers; Cancel changes nothing.
''' </summary>
Public Class formActivityUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Top-down without wrapping, so each user's check box gets its own row, and the panel scrolls
    ''' when the list is longer than the panel.
    ''' </summary>
    Friend WithEvents PanelUsers As FlowLayoutPanel
    Friend WithEvents cmdOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdCancel As Janus.Windows.EditControls.UIButton
    ''' <summary>One check box per user; its Tag holds the user's ID.</summary>
    Friend Checks As New List(Of Janus.Windows.EditControls.UICheckBox)

    Public Sub New(ByVal AM As ActManager)
        InitializeComponent()
        Text = AppStr.GUI.OlUser
        For Each u As Act.Framework.Users.User In AM.AppFramework.Users.Users
            Dim Check As New Janus.Windows.EditControls.UICheckBox
            Check.Text = u.DisplayName
            Check.Tag = u.ID.ToString
            Check.Width = 300
            ' Pre-checked when the user's ID occurs anywhere in ExportUsers, which is the same
            ' IndexOf test the export uses.
            Check.Checked = Logic.Config.ExportUsers.IndexOf(u.ID.ToString) > -1
            PanelUsers.Controls.Add(Check)
            Checks.Add(Check)
        Next
    End Sub

    Private Sub InitializeComponent()
        PanelUsers = New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True, .Location = New Point(12, 12), .Size = New Size(330, 230)}
        cmdOK = New Janus.Windows.EditControls.UIButton With {.Text = "OK", .Location = New Point(186, 250), .Size = New Size(75, 23)}
        cmdCancel = New Janus.Windows.EditControls.UIButton With {.Text = AppStr.GUI.cmdCancel, .Location = New Point(267, 250), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        ClientSize = New Size(354, 285)
        Controls.AddRange(New Control() {PanelUsers, cmdOK, cmdCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim strUsers As String = ""
        For Each Check As Janus.Windows.EditControls.UICheckBox In Checks
            ' Each checked ID is followed by a pipe, e.g. "id1|id2|". With none checked,
            ' ExportUsers becomes the empty string.
            If Check.Checked Then strUsers &= Check.Tag & "|"
        Next
        Logic.Config.ExportUsers = strUsers
        DialogResult = DialogResult.OK
    End Sub
End Class
