<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BRARANIXEmailForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BRARANIXEmailForm))
        Me.add_browser = New System.Windows.Forms.WebBrowser
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.to_box = New System.Windows.Forms.RichTextBox
        Me.button1 = New System.Windows.Forms.Button
        Me.senders_label = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'add_browser
        '
        Me.add_browser.AllowNavigation = False
        Me.add_browser.AllowWebBrowserDrop = False
        Me.add_browser.Location = New System.Drawing.Point(7, 9)
        Me.add_browser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.add_browser.Name = "add_browser"
        Me.add_browser.ScrollBarsEnabled = False
        Me.add_browser.Size = New System.Drawing.Size(234, 60)
        Me.add_browser.TabIndex = 29
        Me.add_browser.Url = New System.Uri("http://www.caltenix.example/desktop/ad.html", System.UriKind.Absolute)
        Me.add_browser.WebBrowserShortcutsEnabled = False
        '
        'textBox1
        '
        Me.textBox1.BackColor = System.Drawing.SystemColors.GrayText
        Me.textBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.textBox1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.textBox1.Location = New System.Drawing.Point(7, 81)
        Me.textBox1.Multiline = True
        Me.textBox1.Name = "textBox1"
        Me.textBox1.ReadOnly = True
        Me.textBox1.Size = New System.Drawing.Size(234, 47)
        Me.textBox1.TabIndex = 28
        Me.textBox1.Text = "Simply enter in the email address you would like to invite below. You may invite " & _
            "more than one firend by entering a semicolon after each email address. Once done" & _
            " press 'Send Invitation'."
        '
        'to_box
        '
        Me.to_box.Location = New System.Drawing.Point(5, 134)
        Me.to_box.Name = "to_box"
        Me.to_box.Size = New System.Drawing.Size(234, 75)
        Me.to_box.TabIndex = 27
        Me.to_box.Text = ""
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(54, 215)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(112, 23)
        Me.button1.TabIndex = 26
        Me.button1.Text = "Send Invitation"
        Me.button1.UseVisualStyleBackColor = True
        '
        'senders_label
        '
        Me.senders_label.AutoSize = True
        Me.senders_label.BackColor = System.Drawing.SystemColors.GrayText
        Me.senders_label.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.senders_label.Location = New System.Drawing.Point(7, 104)
        Me.senders_label.Name = "senders_label"
        Me.senders_label.Size = New System.Drawing.Size(0, 13)
        Me.senders_label.TabIndex = 25
        '
        'BRARANIXEmailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 247)
        Me.Controls.Add(Me.add_browser)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.to_box)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.senders_label)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BRARANIXEmailForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Invite a Friend"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents add_browser As System.Windows.Forms.WebBrowser
    Private WithEvents textBox1 As System.Windows.Forms.TextBox
    Private WithEvents to_box As System.Windows.Forms.RichTextBox
    Private WithEvents button1 As System.Windows.Forms.Button
    Private WithEvents senders_label As System.Windows.Forms.Label
End Class
