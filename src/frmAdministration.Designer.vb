<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAdministration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdministration))
		Me.cmdSetPassword = New System.Windows.Forms.Button()
		Me.cmdReportToServer = New System.Windows.Forms.Button()
		Me.cmdMirrorDriver = New System.Windows.Forms.Button()
		Me.cmdRunAnyDesk = New System.Windows.Forms.Button()
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
		Me.cmdCreateDesktopIcon = New System.Windows.Forms.Button()
		Me.cmdAnyDeskUpdate = New System.Windows.Forms.Button()
		Me.cmdZaldatiaUpdate = New System.Windows.Forms.Button()
		Me.StatusStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdSetPassword
		'
		Me.cmdSetPassword.Image = CType(resources.GetObject("cmdSetPassword.Image"), System.Drawing.Image)
		Me.cmdSetPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdSetPassword.Location = New System.Drawing.Point(12, 12)
		Me.cmdSetPassword.Name = "cmdSetPassword"
		Me.cmdSetPassword.Size = New System.Drawing.Size(138, 23)
		Me.cmdSetPassword.TabIndex = 0
		Me.cmdSetPassword.Text = "Set Password"
		Me.cmdSetPassword.UseVisualStyleBackColor = True
		'
		'cmdReportToServer
		'
		Me.cmdReportToServer.Image = CType(resources.GetObject("cmdReportToServer.Image"), System.Drawing.Image)
		Me.cmdReportToServer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdReportToServer.Location = New System.Drawing.Point(12, 41)
		Me.cmdReportToServer.Name = "cmdReportToServer"
		Me.cmdReportToServer.Size = New System.Drawing.Size(138, 23)
		Me.cmdReportToServer.TabIndex = 1
		Me.cmdReportToServer.Text = "Report To Server"
		Me.cmdReportToServer.UseVisualStyleBackColor = True
		'
		'cmdMirrorDriver
		'
		Me.cmdMirrorDriver.Image = CType(resources.GetObject("cmdMirrorDriver.Image"), System.Drawing.Image)
		Me.cmdMirrorDriver.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdMirrorDriver.Location = New System.Drawing.Point(156, 12)
		Me.cmdMirrorDriver.Name = "cmdMirrorDriver"
		Me.cmdMirrorDriver.Size = New System.Drawing.Size(138, 23)
		Me.cmdMirrorDriver.TabIndex = 2
		Me.cmdMirrorDriver.Text = "Mirror Driver"
		Me.cmdMirrorDriver.UseVisualStyleBackColor = True
		'
		'cmdRunAnyDesk
		'
		Me.cmdRunAnyDesk.Image = CType(resources.GetObject("cmdRunAnyDesk.Image"), System.Drawing.Image)
		Me.cmdRunAnyDesk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdRunAnyDesk.Location = New System.Drawing.Point(156, 41)
		Me.cmdRunAnyDesk.Name = "cmdRunAnyDesk"
		Me.cmdRunAnyDesk.Size = New System.Drawing.Size(138, 23)
		Me.cmdRunAnyDesk.TabIndex = 3
		Me.cmdRunAnyDesk.Text = "Run AnyDesk"
		Me.cmdRunAnyDesk.UseVisualStyleBackColor = True
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel5, Me.lblStatus})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 156)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(306, 22)
		Me.StatusStrip1.TabIndex = 17
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'ToolStripStatusLabel5
		'
		Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
		Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(42, 17)
		Me.ToolStripStatusLabel5.Text = "Status:"
		'
		'lblStatus
		'
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.Size = New System.Drawing.Size(29, 17)
		Me.lblStatus.Text = "N/A"
		'
		'cmdCreateDesktopIcon
		'
		Me.cmdCreateDesktopIcon.Image = CType(resources.GetObject("cmdCreateDesktopIcon.Image"), System.Drawing.Image)
		Me.cmdCreateDesktopIcon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdCreateDesktopIcon.Location = New System.Drawing.Point(12, 70)
		Me.cmdCreateDesktopIcon.Name = "cmdCreateDesktopIcon"
		Me.cmdCreateDesktopIcon.Size = New System.Drawing.Size(138, 23)
		Me.cmdCreateDesktopIcon.TabIndex = 18
		Me.cmdCreateDesktopIcon.Text = "Desktop Icon"
		Me.cmdCreateDesktopIcon.UseVisualStyleBackColor = True
		'
		'cmdAnyDeskUpdate
		'
		Me.cmdAnyDeskUpdate.Image = CType(resources.GetObject("cmdAnyDeskUpdate.Image"), System.Drawing.Image)
		Me.cmdAnyDeskUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdAnyDeskUpdate.Location = New System.Drawing.Point(156, 118)
		Me.cmdAnyDeskUpdate.Name = "cmdAnyDeskUpdate"
		Me.cmdAnyDeskUpdate.Size = New System.Drawing.Size(138, 23)
		Me.cmdAnyDeskUpdate.TabIndex = 20
		Me.cmdAnyDeskUpdate.Text = "AnyDesk Update"
		Me.cmdAnyDeskUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdAnyDeskUpdate.UseVisualStyleBackColor = True
		'
		'cmdZaldatiaUpdate
		'
		Me.cmdZaldatiaUpdate.Image = CType(resources.GetObject("cmdZaldatiaUpdate.Image"), System.Drawing.Image)
		Me.cmdZaldatiaUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdZaldatiaUpdate.Location = New System.Drawing.Point(12, 118)
		Me.cmdZaldatiaUpdate.Name = "cmdZaldatiaUpdate"
		Me.cmdZaldatiaUpdate.Size = New System.Drawing.Size(138, 23)
		Me.cmdZaldatiaUpdate.TabIndex = 21
		Me.cmdZaldatiaUpdate.Text = "Zaldatia Update"
		Me.cmdZaldatiaUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdZaldatiaUpdate.UseVisualStyleBackColor = True
		'
		'frmAdministration
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(306, 178)
		Me.Controls.Add(Me.cmdZaldatiaUpdate)
		Me.Controls.Add(Me.cmdAnyDeskUpdate)
		Me.Controls.Add(Me.cmdCreateDesktopIcon)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.cmdRunAnyDesk)
		Me.Controls.Add(Me.cmdMirrorDriver)
		Me.Controls.Add(Me.cmdReportToServer)
		Me.Controls.Add(Me.cmdSetPassword)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAdministration"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Administration"
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents cmdSetPassword As System.Windows.Forms.Button
    Friend WithEvents cmdReportToServer As System.Windows.Forms.Button
    Friend WithEvents cmdMirrorDriver As System.Windows.Forms.Button
    Friend WithEvents cmdRunAnyDesk As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdCreateDesktopIcon As System.Windows.Forms.Button
	Friend WithEvents cmdAnyDeskUpdate As System.Windows.Forms.Button
	Friend WithEvents cmdZaldatiaUpdate As Button
End Class
