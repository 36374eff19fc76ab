<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.EditBox1 = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.IntegerUpDown1 = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.UiCheckBox1 = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButton1 = New Janus.Windows.EditControls.UIButton()
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.CalendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.UiComboBox1 = New Janus.Windows.EditControls.UIComboBox()
        Me.UiProgressBar1 = New Janus.Windows.EditControls.UIProgressBar()
        Me.UiRadioButton1 = New Janus.Windows.EditControls.UIRadioButton()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EditBox1
        '
        Me.EditBox1.Location = New System.Drawing.Point(383, 277)
        Me.EditBox1.Name = "EditBox1"
        Me.EditBox1.Size = New System.Drawing.Size(100, 20)
        Me.EditBox1.TabIndex = 0
        '
        'GridEX1
        '
        Me.GridEX1.Location = New System.Drawing.Point(189, 127)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(400, 376)
        Me.GridEX1.TabIndex = 1
        '
        'IntegerUpDown1
        '
        Me.IntegerUpDown1.Location = New System.Drawing.Point(73, 178)
        Me.IntegerUpDown1.Name = "IntegerUpDown1"
        Me.IntegerUpDown1.Size = New System.Drawing.Size(8, 20)
        Me.IntegerUpDown1.TabIndex = 2
        '
        'UiCheckBox1
        '
        Me.UiCheckBox1.Location = New System.Drawing.Point(78, 257)
        Me.UiCheckBox1.Name = "UiCheckBox1"
        Me.UiCheckBox1.Size = New System.Drawing.Size(104, 23)
        Me.UiCheckBox1.TabIndex = 3
        Me.UiCheckBox1.Text = "UiCheckBox1"
        '
        'UiButton1
        '
        Me.UiButton1.Location = New System.Drawing.Point(85, 326)
        Me.UiButton1.Name = "UiButton1"
        Me.UiButton1.Size = New System.Drawing.Size(75, 23)
        Me.UiButton1.TabIndex = 4
        Me.UiButton1.Text = "UiButton1"
        '
        'UiTab1
        '
        Me.UiTab1.FirstTabOffset = 3
        Me.UiTab1.Location = New System.Drawing.Point(45, 318)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(200, 100)
        Me.UiTab1.TabIndex = 5
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Location = New System.Drawing.Point(129, 28)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(200, 100)
        Me.UiGroupBox1.TabIndex = 6
        Me.UiGroupBox1.Text = "UiGroupBox1"
        '
        'CalendarCombo1
        '
        Me.CalendarCombo1.Location = New System.Drawing.Point(46, 166)
        Me.CalendarCombo1.Name = "CalendarCombo1"
        Me.CalendarCombo1.Size = New System.Drawing.Size(200, 20)
        Me.CalendarCombo1.TabIndex = 7
        '
        'UiComboBox1
        '
        Me.UiComboBox1.Location = New System.Drawing.Point(52, 295)
        Me.UiComboBox1.Name = "UiComboBox1"
        Me.UiComboBox1.Size = New System.Drawing.Size(103, 20)
        Me.UiComboBox1.TabIndex = 8
        Me.UiComboBox1.Text = "UiComboBox1"
        '
        'UiProgressBar1
        '
        Me.UiProgressBar1.Location = New System.Drawing.Point(29, 428)
        Me.UiProgressBar1.Name = "UiProgressBar1"
        Me.UiProgressBar1.Size = New System.Drawing.Size(75, 23)
        Me.UiProgressBar1.TabIndex = 9
        '
        'UiRadioButton1
        '
        Me.UiRadioButton1.Location = New System.Drawing.Point(436, 41)
        Me.UiRadioButton1.Name = "UiRadioButton1"
        Me.UiRadioButton1.Size = New System.Drawing.Size(104, 23)
        Me.UiRadioButton1.TabIndex = 10
        Me.UiRadioButton1.Text = "UiRadioButton1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.UiRadioButton1)
        Me.Controls.Add(Me.UiProgressBar1)
        Me.Controls.Add(Me.UiComboBox1)
        Me.Controls.Add(Me.CalendarCombo1)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.UiTab1)
        Me.Controls.Add(Me.UiButton1)
        Me.Controls.Add(Me.UiCheckBox1)
        Me.Controls.Add(Me.IntegerUpDown1)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.EditBox1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EditBox1 As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents IntegerUpDown1 As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents UiCheckBox1 As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButton1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiTab1 As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents UiComboBox1 As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiProgressBar1 As Janus.Windows.EditControls.UIProgressBar
    Friend WithEvents UiRadioButton1 As Janus.Windows.EditControls.UIRadioButton
End Class
