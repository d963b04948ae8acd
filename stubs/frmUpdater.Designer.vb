' Stand-in for the maker's form frmUpdater: its layout.
Namespace LibSpacejockWin

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmUpdater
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

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.lblVersion = New System.Windows.Forms.Label()
            Me.txtDetails = New System.Windows.Forms.TextBox()
            Me.cmdDownload = New System.Windows.Forms.Button()
            Me.cmdClose = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblVersion
            '
            Me.lblVersion.Location = New System.Drawing.Point(16, 12)
            Me.lblVersion.Name = "lblVersion"
            Me.lblVersion.Size = New System.Drawing.Size(500, 28)
            Me.lblVersion.TabIndex = 0
            '
            'txtDetails
            '
            Me.txtDetails.Location = New System.Drawing.Point(16, 44)
            Me.txtDetails.Multiline = True
            Me.txtDetails.Name = "txtDetails"
            Me.txtDetails.ReadOnly = True
            Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            Me.txtDetails.Size = New System.Drawing.Size(500, 220)
            Me.txtDetails.TabIndex = 1
            '
            'cmdDownload
            '
            Me.cmdDownload.Location = New System.Drawing.Point(396, 276)
            Me.cmdDownload.Name = "cmdDownload"
            Me.cmdDownload.Size = New System.Drawing.Size(120, 36)
            Me.cmdDownload.TabIndex = 2
            Me.cmdDownload.Text = "Download"
            Me.cmdDownload.UseVisualStyleBackColor = True
            '
            'cmdClose
            '
            Me.cmdClose.Location = New System.Drawing.Point(16, 276)
            Me.cmdClose.Name = "cmdClose"
            Me.cmdClose.Size = New System.Drawing.Size(120, 36)
            Me.cmdClose.TabIndex = 3
            Me.cmdClose.Text = "Close"
            Me.cmdClose.UseVisualStyleBackColor = True
            '
            'frmUpdater
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(532, 326)
            Me.Controls.Add(Me.lblVersion)
            Me.Controls.Add(Me.txtDetails)
            Me.Controls.Add(Me.cmdDownload)
            Me.Controls.Add(Me.cmdClose)
            Me.Font = New System.Drawing.Font("Segoe UI", 11.25!)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmUpdater"
            Me.Text = "Update available"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents lblVersion As System.Windows.Forms.Label
        Friend WithEvents txtDetails As System.Windows.Forms.TextBox
        Friend WithEvents cmdDownload As System.Windows.Forms.Button
        Friend WithEvents cmdClose As System.Windows.Forms.Button
    End Class

End Namespace
