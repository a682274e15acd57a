<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BRARANIXSupportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BRARANIXSupportForm))
        Me.button1 = New System.Windows.Forms.Button
        Me.support_msg = New System.Windows.Forms.RichTextBox
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.add_browser = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'button1
        '
        Me.button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.button1.Location = New System.Drawing.Point(12, 390)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(112, 23)
        Me.button1.TabIndex = 32
        Me.button1.Text = "Send"
        Me.button1.UseVisualStyleBackColor = True
        '
        'support_msg
        '
        Me.support_msg.Location = New System.Drawing.Point(12, 87)
        Me.support_msg.Name = "support_msg"
        Me.support_msg.Size = New System.Drawing.Size(491, 297)
        Me.support_msg.TabIndex = 31
        Me.support_msg.Text = ""
        '
        'textBox1
        '
        Me.textBox1.BackColor = System.Drawing.SystemColors.GrayText
        Me.textBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.textBox1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.textBox1.Location = New System.Drawing.Point(252, 12)
        Me.textBox1.Multiline = True
        Me.textBox1.Name = "textBox1"
        Me.textBox1.ReadOnly = True
        Me.textBox1.Size = New System.Drawing.Size(233, 60)
        Me.textBox1.TabIndex = 30
        Me.textBox1.Text = "Please enter your support question below and press the 'Send' button."
        '
        'add_browser
        '
        Me.add_browser.AllowNavigation = False
        Me.add_browser.AllowWebBrowserDrop = False
        Me.add_browser.Location = New System.Drawing.Point(12, 12)
        Me.add_browser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.add_browser.Name = "add_browser"
        Me.add_browser.ScrollBarsEnabled = False
        Me.add_browser.Size = New System.Drawing.Size(234, 60)
        Me.add_browser.TabIndex = 29
        Me.add_browser.Url = New System.Uri("http://www.caltenix.example/desktop/ad.html", System.UriKind.Absolute)
        Me.add_browser.WebBrowserShortcutsEnabled = False
        '
        'BRARANIXSupportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 425)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.support_msg)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.add_browser)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BRARANIXSupportForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Email Support"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents button1 As System.Windows.Forms.Button
    Private WithEvents support_msg As System.Windows.Forms.RichTextBox
    Private WithEvents textBox1 As System.Windows.Forms.TextBox
    Private WithEvents add_browser As System.Windows.Forms.WebBrowser
End Class
