Partial Class formMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkAddBirthdayToDo As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents cmdActivityUsers As Janus.Windows.EditControls.UIButton
    Friend WithEvents optCurrentContact As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents optAllContacts As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents lblNFR As System.Windows.Forms.Label
    Friend WithEvents upDaysActivity As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents chkFromActivity As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents lblDaysinthfuture As System.Windows.Forms.Label
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents optCountryCodePlus As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents optCountryCodeOnly As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents VisualStyleManager1 As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents optCountryCode00 As Janus.Windows.EditControls.UIRadioButton
End Class
