' Stand-in for the maker's form frmFind: its layout.
Namespace LibSpacejockWin

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmFind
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
            Me.lblFind = New System.Windows.Forms.Label()
            Me.txtFind = New System.Windows.Forms.TextBox()
            Me.lblReplace = New System.Windows.Forms.Label()
            Me.txtReplace = New System.Windows.Forms.TextBox()
            Me.chkMatchCase = New System.Windows.Forms.CheckBox()
            Me.chkRegex = New System.Windows.Forms.CheckBox()
            Me.optForward = New System.Windows.Forms.RadioButton()
            Me.optBack = New System.Windows.Forms.RadioButton()
            Me.cmdFindNext = New System.Windows.Forms.Button()
            Me.cmdReplace = New System.Windows.Forms.Button()
            Me.cmdReplaceAll = New System.Windows.Forms.Button()
            Me.cmdClose = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblFind
            '
            Me.lblFind.AutoSize = True
            Me.lblFind.Location = New System.Drawing.Point(16, 20)
            Me.lblFind.Name = "lblFind"
            Me.lblFind.Size = New System.Drawing.Size(40, 20)
            Me.lblFind.TabIndex = 0
            Me.lblFind.Text = "Find:"
            '
            'txtFind
            '
            Me.txtFind.Location = New System.Drawing.Point(120, 16)
            Me.txtFind.Name = "txtFind"
            Me.txtFind.Size = New System.Drawing.Size(260, 27)
            Me.txtFind.TabIndex = 1
            '
            'lblReplace
            '
            Me.lblReplace.AutoSize = True
            Me.lblReplace.Location = New System.Drawing.Point(16, 58)
            Me.lblReplace.Name = "lblReplace"
            Me.lblReplace.Size = New System.Drawing.Size(96, 20)
            Me.lblReplace.TabIndex = 2
            Me.lblReplace.Text = "Replace with:"
            '
            'txtReplace
            '
            Me.txtReplace.Location = New System.Drawing.Point(120, 54)
            Me.txtReplace.Name = "txtReplace"
            Me.txtReplace.Size = New System.Drawing.Size(260, 27)
            Me.txtReplace.TabIndex = 3
            '
            'chkMatchCase
            '
            Me.chkMatchCase.AutoSize = True
            Me.chkMatchCase.Location = New System.Drawing.Point(20, 96)
            Me.chkMatchCase.Name = "chkMatchCase"
            Me.chkMatchCase.Size = New System.Drawing.Size(104, 24)
            Me.chkMatchCase.TabIndex = 4
            Me.chkMatchCase.Text = "Match case"
            '
            'chkRegex
            '
            Me.chkRegex.AutoSize = True
            Me.chkRegex.Location = New System.Drawing.Point(20, 126)
            Me.chkRegex.Name = "chkRegex"
            Me.chkRegex.Size = New System.Drawing.Size(160, 24)
            Me.chkRegex.TabIndex = 5
            Me.chkRegex.Text = "Regular expression"
            '
            'optForward
            '
            Me.optForward.AutoSize = True
            Me.optForward.Checked = True
            Me.optForward.Location = New System.Drawing.Point(220, 96)
            Me.optForward.Name = "optForward"
            Me.optForward.Size = New System.Drawing.Size(80, 24)
            Me.optForward.TabIndex = 6
            Me.optForward.TabStop = True
            Me.optForward.Text = "Forward"
            '
            'optBack
            '
            Me.optBack.AutoSize = True
            Me.optBack.Location = New System.Drawing.Point(220, 126)
            Me.optBack.Name = "optBack"
            Me.optBack.Size = New System.Drawing.Size(90, 24)
            Me.optBack.TabIndex = 7
            Me.optBack.Text = "Backward"
            '
            'cmdFindNext
            '
            Me.cmdFindNext.Location = New System.Drawing.Point(400, 14)
            Me.cmdFindNext.Name = "cmdFindNext"
            Me.cmdFindNext.Size = New System.Drawing.Size(120, 32)
            Me.cmdFindNext.TabIndex = 8
            Me.cmdFindNext.Text = "Find Next"
            Me.cmdFindNext.UseVisualStyleBackColor = True
            '
            'cmdReplace
            '
            Me.cmdReplace.Location = New System.Drawing.Point(400, 52)
            Me.cmdReplace.Name = "cmdReplace"
            Me.cmdReplace.Size = New System.Drawing.Size(120, 32)
            Me.cmdReplace.TabIndex = 9
            Me.cmdReplace.Text = "Replace"
            Me.cmdReplace.UseVisualStyleBackColor = True
            '
            'cmdReplaceAll
            '
            Me.cmdReplaceAll.Location = New System.Drawing.Point(400, 90)
            Me.cmdReplaceAll.Name = "cmdReplaceAll"
            Me.cmdReplaceAll.Size = New System.Drawing.Size(120, 32)
            Me.cmdReplaceAll.TabIndex = 10
            Me.cmdReplaceAll.Text = "Replace All"
            Me.cmdReplaceAll.UseVisualStyleBackColor = True
            '
            'cmdClose
            '
            Me.cmdClose.Location = New System.Drawing.Point(400, 128)
            Me.cmdClose.Name = "cmdClose"
            Me.cmdClose.Size = New System.Drawing.Size(120, 32)
            Me.cmdClose.TabIndex = 11
            Me.cmdClose.Text = "Close"
            Me.cmdClose.UseVisualStyleBackColor = True
            '
            'frmFind
            '
            Me.AcceptButton = Me.cmdFindNext
            Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(536, 176)
            Me.Controls.Add(Me.lblFind)
            Me.Controls.Add(Me.txtFind)
            Me.Controls.Add(Me.lblReplace)
            Me.Controls.Add(Me.txtReplace)
            Me.Controls.Add(Me.chkMatchCase)
            Me.Controls.Add(Me.chkRegex)
            Me.Controls.Add(Me.optForward)
            Me.Controls.Add(Me.optBack)
            Me.Controls.Add(Me.cmdFindNext)
            Me.Controls.Add(Me.cmdReplace)
            Me.Controls.Add(Me.cmdReplaceAll)
            Me.Controls.Add(Me.cmdClose)
            Me.Font = New System.Drawing.Font("Segoe UI", 11.25!)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmFind"
            Me.ShowInTaskbar = False
            Me.TopMost = True
            Me.Text = "Find and Replace"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents lblFind As System.Windows.Forms.Label
        Friend WithEvents txtFind As System.Windows.Forms.TextBox
        Friend WithEvents lblReplace As System.Windows.Forms.Label
        Friend WithEvents txtReplace As System.Windows.Forms.TextBox
        Friend WithEvents chkMatchCase As System.Windows.Forms.CheckBox
        Friend WithEvents chkRegex As System.Windows.Forms.CheckBox
        Friend WithEvents optForward As System.Windows.Forms.RadioButton
        Friend WithEvents optBack As System.Windows.Forms.RadioButton
        Friend WithEvents cmdFindNext As System.Windows.Forms.Button
        Friend WithEvents cmdReplace As System.Windows.Forms.Button
        Friend WithEvents cmdReplaceAll As System.Windows.Forms.Button
        Friend WithEvents cmdClose As System.Windows.Forms.Button
    End Class

End Namespace
