<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBadgeLayouts
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBadgeLayouts))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.txtBadgeLayoutQuerySQL = New System.Windows.Forms.TextBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.txtBadgeLayoutName = New System.Windows.Forms.TextBox()
        Me.lblBadgeLayoutName = New System.Windows.Forms.Label()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.pnlBadgeLayoutBoarder = New System.Windows.Forms.Panel()
        Me.cpBoarder = New Ralvaria.Controls.CustomPanel()
        Me.pb = New System.Windows.Forms.PictureBox()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.btnBrowseBadgeLayout = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.pnlBadgeLayoutBoarder.SuspendLayout()
        Me.cpBoarder.SuspendLayout()
        CType(Me.pb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel26.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel17, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel24, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel25, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel26, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(741, 386)
        Me.TableLayoutPanel2.TabIndex = 295
        '
        'Panel17
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel17, 2)
        Me.Panel17.Controls.Add(Me.txtBadgeLayoutQuerySQL)
        Me.Panel17.Controls.Add(Me.Panel14)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel17.Location = New System.Drawing.Point(3, 266)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(735, 117)
        Me.Panel17.TabIndex = 293
        '
        'txtBadgeLayoutQuerySQL
        '
        Me.txtBadgeLayoutQuerySQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBadgeLayoutQuerySQL.Location = New System.Drawing.Point(0, 21)
        Me.txtBadgeLayoutQuerySQL.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBadgeLayoutQuerySQL.Multiline = True
        Me.txtBadgeLayoutQuerySQL.Name = "txtBadgeLayoutQuerySQL"
        Me.txtBadgeLayoutQuerySQL.Size = New System.Drawing.Size(735, 96)
        Me.txtBadgeLayoutQuerySQL.TabIndex = 291
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.Label153)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(735, 21)
        Me.Panel14.TabIndex = 293
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label153.Location = New System.Drawing.Point(2, 0)
        Me.Label153.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(135, 13)
        Me.Label153.TabIndex = 292
        Me.Label153.Text = "Optional Query SQL Server"
        '
        'Panel24
        '
        Me.Panel24.Controls.Add(Me.txtBadgeLayoutName)
        Me.Panel24.Controls.Add(Me.lblBadgeLayoutName)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel24.Location = New System.Drawing.Point(3, 3)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(625, 44)
        Me.Panel24.TabIndex = 0
        '
        'txtBadgeLayoutName
        '
        Me.txtBadgeLayoutName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBadgeLayoutName.Location = New System.Drawing.Point(11, 20)
        Me.txtBadgeLayoutName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBadgeLayoutName.Name = "txtBadgeLayoutName"
        Me.txtBadgeLayoutName.Size = New System.Drawing.Size(611, 20)
        Me.txtBadgeLayoutName.TabIndex = 288
        '
        'lblBadgeLayoutName
        '
        Me.lblBadgeLayoutName.AutoSize = True
        Me.lblBadgeLayoutName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBadgeLayoutName.Location = New System.Drawing.Point(6, 5)
        Me.lblBadgeLayoutName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblBadgeLayoutName.Name = "lblBadgeLayoutName"
        Me.lblBadgeLayoutName.Size = New System.Drawing.Size(35, 13)
        Me.lblBadgeLayoutName.TabIndex = 289
        Me.lblBadgeLayoutName.Text = "Name"
        '
        'Panel25
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel25, 2)
        Me.Panel25.Controls.Add(Me.pnlBadgeLayoutBoarder)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel25.Location = New System.Drawing.Point(3, 53)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(735, 207)
        Me.Panel25.TabIndex = 1
        '
        'pnlBadgeLayoutBoarder
        '
        Me.pnlBadgeLayoutBoarder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBadgeLayoutBoarder.BackColor = System.Drawing.Color.Transparent
        Me.pnlBadgeLayoutBoarder.Controls.Add(Me.cpBoarder)
        Me.pnlBadgeLayoutBoarder.Location = New System.Drawing.Point(9, 3)
        Me.pnlBadgeLayoutBoarder.Name = "pnlBadgeLayoutBoarder"
        Me.pnlBadgeLayoutBoarder.Size = New System.Drawing.Size(414, 202)
        Me.pnlBadgeLayoutBoarder.TabIndex = 1
        '
        'cpBoarder
        '
        Me.cpBoarder.BackColor = System.Drawing.Color.White
        Me.cpBoarder.BackColor2 = System.Drawing.Color.White
        Me.cpBoarder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpBoarder.BorderWidth = 2
        Me.cpBoarder.Controls.Add(Me.pb)
        Me.cpBoarder.Curvature = 5
        Me.cpBoarder.CurveMode = Ralvaria.Controls.CornerCurveMode.All
        Me.cpBoarder.GradientMode = Ralvaria.Controls.LinearGradientMode.Horizontal
        Me.cpBoarder.Location = New System.Drawing.Point(0, 0)
        Me.cpBoarder.Margin = New System.Windows.Forms.Padding(2)
        Me.cpBoarder.Name = "cpBoarder"
        Me.cpBoarder.Size = New System.Drawing.Size(130, 156)
        Me.cpBoarder.TabIndex = 287
        '
        'pb
        '
        Me.pb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pb.Location = New System.Drawing.Point(4, 2)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(123, 151)
        Me.pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb.TabIndex = 0
        Me.pb.TabStop = False
        '
        'Panel26
        '
        Me.Panel26.Controls.Add(Me.btnBrowseBadgeLayout)
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel26.Location = New System.Drawing.Point(634, 3)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(104, 44)
        Me.Panel26.TabIndex = 2
        '
        'btnBrowseBadgeLayout
        '
        Me.btnBrowseBadgeLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseBadgeLayout.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBrowseBadgeLayout.Location = New System.Drawing.Point(5, 3)
        Me.btnBrowseBadgeLayout.Name = "btnBrowseBadgeLayout"
        Me.btnBrowseBadgeLayout.Size = New System.Drawing.Size(93, 37)
        Me.btnBrowseBadgeLayout.TabIndex = 290
        Me.btnBrowseBadgeLayout.Text = "Browse For Badge Layout"
        Me.btnBrowseBadgeLayout.UseVisualStyleBackColor = True
        '
        'frmBadgeLayouts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 386)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBadgeLayouts"
        Me.Text = "frmBadgeLayouts"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.pnlBadgeLayoutBoarder.ResumeLayout(False)
        Me.cpBoarder.ResumeLayout(False)
        CType(Me.pb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel26.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel17 As Panel
    Friend WithEvents txtBadgeLayoutQuerySQL As TextBox
    Friend WithEvents Panel14 As Panel
    Friend WithEvents Label153 As Label
    Friend WithEvents Panel24 As Panel
    Friend WithEvents txtBadgeLayoutName As TextBox
    Friend WithEvents lblBadgeLayoutName As Label
    Friend WithEvents Panel25 As Panel
    Friend WithEvents pnlBadgeLayoutBoarder As Panel
    Friend WithEvents cpBoarder As Ralvaria.Controls.CustomPanel
    Friend WithEvents pb As PictureBox
    Friend WithEvents Panel26 As Panel
    Friend WithEvents btnBrowseBadgeLayout As Button
End Class
