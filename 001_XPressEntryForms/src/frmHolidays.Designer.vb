<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHolidays
    Inherits XPressEntryForms.frmBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHolidays))
        Me.pnlHolidays = New System.Windows.Forms.Panel()
        Me.txtHldDesc = New System.Windows.Forms.TextBox()
        Me.lblHldDescription = New System.Windows.Forms.Label()
        Me.chkHldRepeat = New System.Windows.Forms.CheckBox()
        Me.dtHldEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblHldEndDate = New System.Windows.Forms.Label()
        Me.dtHldStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblHldStartDate = New System.Windows.Forms.Label()
        Me.txtHldName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.pnlHolidays.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHolidays
        '
        Me.pnlHolidays.Controls.Add(Me.txtHldDesc)
        Me.pnlHolidays.Controls.Add(Me.lblHldDescription)
        Me.pnlHolidays.Controls.Add(Me.chkHldRepeat)
        Me.pnlHolidays.Controls.Add(Me.dtHldEndDate)
        Me.pnlHolidays.Controls.Add(Me.lblHldEndDate)
        Me.pnlHolidays.Controls.Add(Me.dtHldStartDate)
        Me.pnlHolidays.Controls.Add(Me.lblHldStartDate)
        Me.pnlHolidays.Controls.Add(Me.txtHldName)
        Me.pnlHolidays.Controls.Add(Me.lblName)
        resources.ApplyResources(Me.pnlHolidays, "pnlHolidays")
        Me.pnlHolidays.Name = "pnlHolidays"
        '
        'txtHldDesc
        '
        resources.ApplyResources(Me.txtHldDesc, "txtHldDesc")
        Me.txtHldDesc.Name = "txtHldDesc"
        '
        'lblHldDescription
        '
        resources.ApplyResources(Me.lblHldDescription, "lblHldDescription")
        Me.lblHldDescription.Name = "lblHldDescription"
        '
        'chkHldRepeat
        '
        resources.ApplyResources(Me.chkHldRepeat, "chkHldRepeat")
        Me.chkHldRepeat.Name = "chkHldRepeat"
        Me.chkHldRepeat.UseVisualStyleBackColor = True
        '
        'dtHldEndDate
        '
        resources.ApplyResources(Me.dtHldEndDate, "dtHldEndDate")
        Me.dtHldEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtHldEndDate.Name = "dtHldEndDate"
        '
        'lblHldEndDate
        '
        resources.ApplyResources(Me.lblHldEndDate, "lblHldEndDate")
        Me.lblHldEndDate.Name = "lblHldEndDate"
        '
        'dtHldStartDate
        '
        resources.ApplyResources(Me.dtHldStartDate, "dtHldStartDate")
        Me.dtHldStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtHldStartDate.Name = "dtHldStartDate"
        '
        'lblHldStartDate
        '
        resources.ApplyResources(Me.lblHldStartDate, "lblHldStartDate")
        Me.lblHldStartDate.Name = "lblHldStartDate"
        '
        'txtHldName
        '
        resources.ApplyResources(Me.txtHldName, "txtHldName")
        Me.txtHldName.Name = "txtHldName"
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.Name = "lblName"
        '
        'frmHolidays
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlHolidays)
        Me.Name = "frmHolidays"
        Me.pnlHolidays.ResumeLayout(False)
        Me.pnlHolidays.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHolidays As Panel
    Friend WithEvents txtHldDesc As TextBox
    Friend WithEvents lblHldDescription As Label
    Friend WithEvents chkHldRepeat As CheckBox
    Friend WithEvents dtHldEndDate As DateTimePicker
    Friend WithEvents lblHldEndDate As Label
    Friend WithEvents dtHldStartDate As DateTimePicker
    Friend WithEvents lblHldStartDate As Label
    Friend WithEvents txtHldName As TextBox
    Friend WithEvents lblName As Label
End Class
