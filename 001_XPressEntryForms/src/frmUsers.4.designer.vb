<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUsers
    Inherits XPressEntryForms.frmBase

    Friend WithEvents Sun As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TimezoneUserID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimezoneID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlUserLogin As System.Windows.Forms.Panel
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents cboUserClientSettings As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents btnChangePassword As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdEmpImage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CaptureNewImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectExistingImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsClearPrintSettings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClearPrintSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetPrinterSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtpUserEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpUserStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents lblUserLastFormFieldResponse As System.Windows.Forms.Label
    Friend WithEvents lblUserLastSeenReader As System.Windows.Forms.Label
    Friend WithEvents colNTID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colApplicationID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNTIDid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAllowUsertoTimezone As System.Windows.Forms.Button
    Friend WithEvents cboUserTimezone As System.Windows.Forms.ComboBox
    Friend WithEvents colExternalID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRowId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBadges As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBDF1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBDF2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBDF3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colActivatedDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colExpiredDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPinExempt As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colPIN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInvalid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBattery As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFacilityCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBadgeType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents monthCalUserUDF As System.Windows.Forms.MonthCalendar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUserAlertsOnMuster As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserAlertsOnPanic As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserAlertsOnDataManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserAlertsOnRFID As System.Windows.Forms.CheckBox
End Class
