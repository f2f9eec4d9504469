<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectTempBadge
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectTempBadge))
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvTempBadges = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnDone = New System.Windows.Forms.Button()
        Me.pnlVisitorInfo = New System.Windows.Forms.Panel()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUserID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBadgeNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAssignedUser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvTempBadges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlVisitorInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!)
        Me.txtFilter.Location = New System.Drawing.Point(65, 12)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(368, 26)
        Me.txtFilter.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!)
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Filter"
        '
        'dgvTempBadges
        '
        Me.dgvTempBadges.AllowUserToAddRows = False
        Me.dgvTempBadges.AllowUserToDeleteRows = False
        Me.dgvTempBadges.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTempBadges.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colUserID, Me.colBadgeNumber, Me.colAssignedUser})
        Me.dgvTempBadges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTempBadges.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvTempBadges.Location = New System.Drawing.Point(0, 155)
        Me.dgvTempBadges.MultiSelect = False
        Me.dgvTempBadges.Name = "dgvTempBadges"
        Me.dgvTempBadges.ReadOnly = True
        Me.dgvTempBadges.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTempBadges.Size = New System.Drawing.Size(436, 177)
        Me.dgvTempBadges.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtFilter)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 112)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(436, 43)
        Me.Panel1.TabIndex = 3
        '
        'btnDone
        '
        Me.btnDone.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnDone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnDone.Location = New System.Drawing.Point(0, 332)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(436, 31)
        Me.btnDone.TabIndex = 4
        Me.btnDone.Text = "Done"
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'pnlVisitorInfo
        '
        Me.pnlVisitorInfo.Controls.Add(Me.txtLastName)
        Me.pnlVisitorInfo.Controls.Add(Me.Label2)
        Me.pnlVisitorInfo.Controls.Add(Me.txtFirstName)
        Me.pnlVisitorInfo.Controls.Add(Me.Label4)
        Me.pnlVisitorInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVisitorInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlVisitorInfo.Name = "pnlVisitorInfo"
        Me.pnlVisitorInfo.Size = New System.Drawing.Size(436, 112)
        Me.pnlVisitorInfo.TabIndex = 5
        Me.pnlVisitorInfo.Visible = False
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!)
        Me.txtFirstName.Location = New System.Drawing.Point(110, 12)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(323, 26)
        Me.txtFirstName.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!)
        Me.Label4.Location = New System.Drawing.Point(12, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "First Name"
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!)
        Me.txtLastName.Location = New System.Drawing.Point(110, 44)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(323, 26)
        Me.txtLastName.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!)
        Me.Label2.Location = New System.Drawing.Point(12, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Last Name"
        '
        'colID
        '
        Me.colID.DataPropertyName = "id"
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        Me.colID.Visible = False
        '
        'colUserID
        '
        Me.colUserID.DataPropertyName = "user_id"
        Me.colUserID.HeaderText = "user_id"
        Me.colUserID.Name = "colUserID"
        Me.colUserID.ReadOnly = True
        Me.colUserID.Visible = False
        '
        'colBadgeNumber
        '
        Me.colBadgeNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colBadgeNumber.DataPropertyName = "badge_no"
        Me.colBadgeNumber.HeaderText = "Badge Number"
        Me.colBadgeNumber.Name = "colBadgeNumber"
        Me.colBadgeNumber.ReadOnly = True
        Me.colBadgeNumber.Width = 95
        '
        'colAssignedUser
        '
        Me.colAssignedUser.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colAssignedUser.DataPropertyName = "user_name"
        Me.colAssignedUser.HeaderText = "Assigned User"
        Me.colAssignedUser.Name = "colAssignedUser"
        Me.colAssignedUser.ReadOnly = True
        '
        'frmSelectTempBadge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 363)
        Me.Controls.Add(Me.dgvTempBadges)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnDone)
        Me.Controls.Add(Me.pnlVisitorInfo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectTempBadge"
        Me.Text = "XPressEntry - Select Temp Badge"
        CType(Me.dgvTempBadges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlVisitorInfo.ResumeLayout(False)
        Me.pnlVisitorInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtFilter As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents dgvTempBadges As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnDone As Button
    Friend WithEvents pnlVisitorInfo As Panel
    Friend WithEvents txtLastName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtFirstName As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents colID As DataGridViewTextBoxColumn
    Friend WithEvents colUserID As DataGridViewTextBoxColumn
    Friend WithEvents colBadgeNumber As DataGridViewTextBoxColumn
    Friend WithEvents colAssignedUser As DataGridViewTextBoxColumn
End Class
