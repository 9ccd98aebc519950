<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSourceCode
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWebsiteURL = New System.Windows.Forms.Label
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.btnViewSource = New System.Windows.Forms.Button
        Me.txtSource = New System.Windows.Forms.TextBox
        Me.lblSourceCode = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblWebsiteURL
        '
        Me.lblWebsiteURL.AutoSize = True
        Me.lblWebsiteURL.Location = New System.Drawing.Point(2, 9)
        Me.lblWebsiteURL.Name = "lblWebsiteURL"
        Me.lblWebsiteURL.Size = New System.Drawing.Size(74, 13)
        Me.lblWebsiteURL.TabIndex = 0
        Me.lblWebsiteURL.Text = "Website URL:"
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(5, 25)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(434, 20)
        Me.txtURL.TabIndex = 1
        '
        'btnViewSource
        '
        Me.btnViewSource.Location = New System.Drawing.Point(445, 23)
        Me.btnViewSource.Name = "btnViewSource"
        Me.btnViewSource.Size = New System.Drawing.Size(86, 23)
        Me.btnViewSource.TabIndex = 2
        Me.btnViewSource.Text = "View Source"
        Me.btnViewSource.UseVisualStyleBackColor = True
        AddHandler Me.btnViewSource.Click, AddressOf Me.btnViewSource_Click
        '
        'txtSource
        '
        Me.txtSource.Location = New System.Drawing.Point(5, 74)
        Me.txtSource.Multiline = True
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSource.Size = New System.Drawing.Size(526, 374)
        Me.txtSource.TabIndex = 3
        '
        'lblSourceCode
        '
        Me.lblSourceCode.AutoSize = True
        Me.lblSourceCode.Location = New System.Drawing.Point(2, 58)
        Me.lblSourceCode.Name = "lblSourceCode"
        Me.lblSourceCode.Size = New System.Drawing.Size(72, 13)
        Me.lblSourceCode.TabIndex = 4
        Me.lblSourceCode.Text = "Source Code:"
        '
        'frmSourceCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 452)
        Me.Controls.Add(Me.lblSourceCode)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me.btnViewSource)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.lblWebsiteURL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSourceCode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HTML Source Code Ripper"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend lblWebsiteURL As System.Windows.Forms.Label
    Friend txtURL As System.Windows.Forms.TextBox
    Friend btnViewSource As System.Windows.Forms.Button
    Friend txtSource As System.Windows.Forms.TextBox
    Friend lblSourceCode As System.Windows.Forms.Label

End Class
