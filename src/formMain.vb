' A Windows Forms window whose fields hold Janus group box, combo box, check box, button and tab
' controls, plus ordinary labels, all declared WithEvents so handlers can bind to them. It also
' exposes Act application and manager references. The constructor builds the layout, and Dispose
' releases the component container before the base form cleans up.
Imports Act.UI
Partial Public Class formMain
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind through Handles clauses, and assigning a new control to a field
    ''' moves those handlers to it.
    ''' </summary>
    Friend WithEvents GroupBoxMain As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents ComboOutlookFolder As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents CheckBoxSetMarks As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents CheckBoxAddNotes As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents cmdManual As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdUpdate As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdOutlookDelete As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdOutlookExport As Janus.Windows.EditControls.UIButton
    Friend WithEvents LabelNotesDate As System.Windows.Forms.Label
    Friend WithEvents cmdRefresh As Janus.Windows.EditControls.UIButton
    Friend WithEvents MainTab As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiTabPage2 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiTabPage5 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiTabPage6 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents LabelRegistered As System.Windows.Forms.Label
    Friend WithEvents LabelRegName1 As System.Windows.Forms.Label
    Friend WithEvents LabelRegName2 As System.Windows.Forms.Label
    Friend WithEvents LabelRegName3 As System.Windows.Forms.Label
    Friend WithEvents LabelRegkey As System.Windows.Forms.Label

#Region "Membership"
    ''' <summary>
    ''' Neither field is set in the constructor, so each stays Nothing until a caller assigns it.
    ''' </summary>
    Public ACTAPP As Act.UI.ActApplication
    Public AM As ActManager
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container can be Nothing, and when disposing is False the managed
        ' components are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released even when the
        ' guard above skips the container.
        MyBase.Dispose(disposing)
    End Sub

End Class
