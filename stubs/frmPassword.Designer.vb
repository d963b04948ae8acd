' Stand-in for the maker's form frmPassword: its layout.
Namespace LibSpacejockWin

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmPassword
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
            Me.lblPassword = New System.Windows.Forms.Label()
            Me.txtPassword = New System.Windows.Forms.TextBox()
            Me.lblConfirm = New System.Windows.Forms.Label()
            Me.txtConfirm = New System.Windows.Forms.TextBox()
            Me.cmdOK = New System.Windows.Forms.Button()
            Me.cmdCancel = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblPassword
            '
            Me.lblPassword.AutoSize = True
            Me.lblPassword.Location = New System.Drawing.Point(20, 24)
            Me.lblPassword.Name = "lblPassword"
            Me.lblPassword.Size = New System.Drawing.Size(73, 20)
            Me.lblPassword.TabIndex = 0
            Me.lblPassword.Text = "Password:"
            '
            'txtPassword
            '
            Me.txtPassword.Location = New System.Drawing.Point(150, 20)
            Me.txtPassword.Name = "txtPassword"
            Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
            Me.txtPassword.Size = New System.Drawing.Size(220, 27)
            Me.txtPassword.TabIndex = 1
            '
            'lblConfirm
            '
            Me.lblConfirm.AutoSize = True
            Me.lblConfirm.Location = New System.Drawing.Point(20, 64)
            Me.lblConfirm.Name = "lblConfirm"
            Me.lblConfirm.Size = New System.Drawing.Size(124, 20)
            Me.lblConfirm.TabIndex = 2
            Me.lblConfirm.Text = "Type it once more:"
            '
            'txtConfirm
            '
            Me.txtConfirm.Location = New System.Drawing.Point(150, 60)
            Me.txtConfirm.Name = "txtConfirm"
            Me.txtConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
            Me.txtConfirm.Size = New System.Drawing.Size(220, 27)
            Me.txtConfirm.TabIndex = 3
            '
            'cmdOK
            '
            Me.cmdOK.Location = New System.Drawing.Point(280, 104)
            Me.cmdOK.Name = "cmdOK"
            Me.cmdOK.Size = New System.Drawing.Size(90, 36)
            Me.cmdOK.TabIndex = 4
            Me.cmdOK.Text = "OK"
            Me.cmdOK.UseVisualStyleBackColor = True
            '
            'cmdCancel
            '
            Me.cmdCancel.Location = New System.Drawing.Point(20, 104)
            Me.cmdCancel.Name = "cmdCancel"
            Me.cmdCancel.Size = New System.Drawing.Size(90, 36)
            Me.cmdCancel.TabIndex = 5
            Me.cmdCancel.Text = "Cancel"
            Me.cmdCancel.UseVisualStyleBackColor = True
            '
            'frmPassword
            '
            Me.AcceptButton = Me.cmdOK
            Me.CancelButton = Me.cmdCancel
            Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(390, 156)
            Me.Controls.Add(Me.lblPassword)
            Me.Controls.Add(Me.txtPassword)
            Me.Controls.Add(Me.lblConfirm)
            Me.Controls.Add(Me.txtConfirm)
            Me.Controls.Add(Me.cmdOK)
            Me.Controls.Add(Me.cmdCancel)
            Me.Font = New System.Drawing.Font("Segoe UI", 11.25!)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmPassword"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents lblPassword As System.Windows.Forms.Label
        Friend WithEvents txtPassword As System.Windows.Forms.TextBox
        Friend WithEvents lblConfirm As System.Windows.Forms.Label
        Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
        Friend WithEvents cmdOK As System.Windows.Forms.Button
        Friend WithEvents cmdCancel As System.Windows.Forms.Button
    End Class

End Namespace
