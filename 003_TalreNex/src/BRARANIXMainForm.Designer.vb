Partial Class BRARANIXMainForm
    Inherits AddinExpress.OL.ADXOlForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ResumeFileOpener As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BRARANIXMainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ALEXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PurchaseCreditsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KeyManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeContactsGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContactsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreditsRemainingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaseResumeFromToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InviteAFriendToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EmailSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FAQsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ad_browser = New System.Windows.Forms.WebBrowser
        Me.key_form_text_box = New System.Windows.Forms.TextBox
        Me.key_form_link_label = New System.Windows.Forms.LinkLabel
        Me.key_form_product_code_text_box = New System.Windows.Forms.TextBox
        Me.key_form_product_code_label = New System.Windows.Forms.Label
        Me.key_form_button = New System.Windows.Forms.Button
        Me.main_form_output_rtbox = New System.Windows.Forms.RichTextBox
        Me.ResumeFileOpener = New System.Windows.Forms.OpenFileDialog
        Me.main_form_attachment_list_view = New System.Windows.Forms.ListView
        Me.main_form_attachments_label = New System.Windows.Forms.Label
        Me.main_form_convert_button = New System.Windows.Forms.Button
        Me.main_form_remove_button = New System.Windows.Forms.Button
        Me.key_form_back_button = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightGray
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALEXToolStripMenuItem, Me.InviteAFriendToolStripMenuItem1, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(934, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ALEXToolStripMenuItem
        '
        Me.ALEXToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurchaseCreditsToolStripMenuItem, Me.KeyManagerToolStripMenuItem, Me.ChangeContactsGroupToolStripMenuItem, Me.CreditsRemainingToolStripMenuItem, Me.PaseResumeFromToolStripMenuItem})
        Me.ALEXToolStripMenuItem.Name = "ALEXToolStripMenuItem"
        Me.ALEXToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ALEXToolStripMenuItem.Text = "ALEX"
        '
        'PurchaseCreditsToolStripMenuItem
        '
        Me.PurchaseCreditsToolStripMenuItem.Name = "PurchaseCreditsToolStripMenuItem"
        Me.PurchaseCreditsToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.PurchaseCreditsToolStripMenuItem.Text = "Purchase Credits"
        '
        'KeyManagerToolStripMenuItem
        '
        Me.KeyManagerToolStripMenuItem.Name = "KeyManagerToolStripMenuItem"
        Me.KeyManagerToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.KeyManagerToolStripMenuItem.Text = "Key Manager"
        '
        'ChangeContactsGroupToolStripMenuItem
        '
        Me.ChangeContactsGroupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContactsToolStripMenuItem})
        Me.ChangeContactsGroupToolStripMenuItem.Name = "ChangeContactsGroupToolStripMenuItem"
        Me.ChangeContactsGroupToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.ChangeContactsGroupToolStripMenuItem.Text = "Change Contacts Group"
        '
        'ContactsToolStripMenuItem
        '
        Me.ContactsToolStripMenuItem.Checked = True
        Me.ContactsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ContactsToolStripMenuItem.Name = "ContactsToolStripMenuItem"
        Me.ContactsToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.ContactsToolStripMenuItem.Text = "Contacts"
        '
        'CreditsRemainingToolStripMenuItem
        '
        Me.CreditsRemainingToolStripMenuItem.Name = "CreditsRemainingToolStripMenuItem"
        Me.CreditsRemainingToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.CreditsRemainingToolStripMenuItem.Text = "Credits Remaining"
        '
        'PaseResumeFromToolStripMenuItem
        '
        Me.PaseResumeFromToolStripMenuItem.Name = "PaseResumeFromToolStripMenuItem"
        Me.PaseResumeFromToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.PaseResumeFromToolStripMenuItem.Text = "Convert Resume from Desktop"
        '
        'InviteAFriendToolStripMenuItem1
        '
        Me.InviteAFriendToolStripMenuItem1.Name = "InviteAFriendToolStripMenuItem1"
        Me.InviteAFriendToolStripMenuItem1.Size = New System.Drawing.Size(95, 20)
        Me.InviteAFriendToolStripMenuItem1.Text = "Invite A Friend"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.EmailSupportToolStripMenuItem, Me.FAQsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'EmailSupportToolStripMenuItem
        '
        Me.EmailSupportToolStripMenuItem.Name = "EmailSupportToolStripMenuItem"
        Me.EmailSupportToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.EmailSupportToolStripMenuItem.Text = "Email Support"
        '
        'FAQsToolStripMenuItem
        '
        Me.FAQsToolStripMenuItem.Name = "FAQsToolStripMenuItem"
        Me.FAQsToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.FAQsToolStripMenuItem.Text = "FAQs"
        '
        'ad_browser
        '
        Me.ad_browser.AllowNavigation = False
        Me.ad_browser.AllowWebBrowserDrop = False
        Me.ad_browser.Location = New System.Drawing.Point(12, 37)
        Me.ad_browser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ad_browser.Name = "ad_browser"
        Me.ad_browser.ScrollBarsEnabled = False
        Me.ad_browser.Size = New System.Drawing.Size(234, 60)
        Me.ad_browser.TabIndex = 25
        Me.ad_browser.Url = New System.Uri("http://www.caltenix.example/desktop/ad.html", System.UriKind.Absolute)
        Me.ad_browser.WebBrowserShortcutsEnabled = False
        '
        'key_form_text_box
        '
        Me.key_form_text_box.BackColor = System.Drawing.SystemColors.GrayText
        Me.key_form_text_box.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.key_form_text_box.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.key_form_text_box.Location = New System.Drawing.Point(12, 123)
        Me.key_form_text_box.Multiline = True
        Me.key_form_text_box.Name = "key_form_text_box"
        Me.key_form_text_box.ReadOnly = True
        Me.key_form_text_box.Size = New System.Drawing.Size(275, 58)
        Me.key_form_text_box.TabIndex = 29
        Me.key_form_text_box.Text = "Enter the product code found in your signup email. Or, click on the link below to" & _
            " signup and get your product code:"
        Me.key_form_text_box.Visible = False
        '
        'key_form_link_label
        '
        Me.key_form_link_label.AutoSize = True
        Me.key_form_link_label.BackColor = System.Drawing.SystemColors.GrayText
        Me.key_form_link_label.LinkColor = System.Drawing.Color.White
        Me.key_form_link_label.Location = New System.Drawing.Point(41, 149)
        Me.key_form_link_label.Name = "key_form_link_label"
        Me.key_form_link_label.Size = New System.Drawing.Size(92, 13)
        Me.key_form_link_label.TabIndex = 30
        Me.key_form_link_label.TabStop = True
        Me.key_form_link_label.Text = "Get Product Code"
        Me.key_form_link_label.Visible = False
        '
        'key_form_product_code_text_box
        '
        Me.key_form_product_code_text_box.Location = New System.Drawing.Point(293, 51)
        Me.key_form_product_code_text_box.Name = "key_form_product_code_text_box"
        Me.key_form_product_code_text_box.Size = New System.Drawing.Size(244, 20)
        Me.key_form_product_code_text_box.TabIndex = 31
        Me.key_form_product_code_text_box.Visible = False
        '
        'key_form_product_code_label
        '
        Me.key_form_product_code_label.AutoSize = True
        Me.key_form_product_code_label.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.key_form_product_code_label.Location = New System.Drawing.Point(290, 37)
        Me.key_form_product_code_label.Name = "key_form_product_code_label"
        Me.key_form_product_code_label.Size = New System.Drawing.Size(75, 13)
        Me.key_form_product_code_label.TabIndex = 32
        Me.key_form_product_code_label.Text = "Product Code:"
        Me.key_form_product_code_label.Visible = False
        '
        'key_form_button
        '
        Me.key_form_button.Location = New System.Drawing.Point(293, 86)
        Me.key_form_button.Name = "key_form_button"
        Me.key_form_button.Size = New System.Drawing.Size(93, 27)
        Me.key_form_button.TabIndex = 33
        Me.key_form_button.Text = "Register Code"
        Me.key_form_button.UseVisualStyleBackColor = True
        Me.key_form_button.Visible = False
        '
        'main_form_output_rtbox
        '
        Me.main_form_output_rtbox.BackColor = System.Drawing.Color.White
        Me.main_form_output_rtbox.Location = New System.Drawing.Point(610, 51)
        Me.main_form_output_rtbox.Name = "main_form_output_rtbox"
        Me.main_form_output_rtbox.ReadOnly = True
        Me.main_form_output_rtbox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.main_form_output_rtbox.Size = New System.Drawing.Size(244, 159)
        Me.main_form_output_rtbox.TabIndex = 34
        Me.main_form_output_rtbox.Text = ""
        Me.main_form_output_rtbox.Visible = False
        '
        'ResumeFileOpener
        '
        Me.ResumeFileOpener.Multiselect = True
        Me.ResumeFileOpener.Title = "Select a Resume to Parse"
        '
        'main_form_attachment_list_view
        '
        Me.main_form_attachment_list_view.AllowDrop = True
        Me.main_form_attachment_list_view.BackColor = System.Drawing.Color.White
        Me.main_form_attachment_list_view.FullRowSelect = True
        Me.main_form_attachment_list_view.GridLines = True
        Me.main_form_attachment_list_view.Location = New System.Drawing.Point(293, 50)
        Me.main_form_attachment_list_view.MaximumSize = New System.Drawing.Size(303, 159)
        Me.main_form_attachment_list_view.MinimumSize = New System.Drawing.Size(303, 159)
        Me.main_form_attachment_list_view.Name = "main_form_attachment_list_view"
        Me.main_form_attachment_list_view.Size = New System.Drawing.Size(303, 159)
        Me.main_form_attachment_list_view.TabIndex = 35
        Me.main_form_attachment_list_view.UseCompatibleStateImageBehavior = False
        Me.main_form_attachment_list_view.View = System.Windows.Forms.View.Details
        Me.main_form_attachment_list_view.Visible = False
        '
        'main_form_attachments_label
        '
        Me.main_form_attachments_label.AutoSize = True
        Me.main_form_attachments_label.ForeColor = System.Drawing.Color.Black
        Me.main_form_attachments_label.Location = New System.Drawing.Point(290, 35)
        Me.main_form_attachments_label.Name = "main_form_attachments_label"
        Me.main_form_attachments_label.Size = New System.Drawing.Size(146, 13)
        Me.main_form_attachments_label.TabIndex = 40
        Me.main_form_attachments_label.Text = "Email Attachments to Convert"
        Me.main_form_attachments_label.Visible = False
        '
        'main_form_convert_button
        '
        Me.main_form_convert_button.Location = New System.Drawing.Point(12, 187)
        Me.main_form_convert_button.Name = "main_form_convert_button"
        Me.main_form_convert_button.Size = New System.Drawing.Size(141, 23)
        Me.main_form_convert_button.TabIndex = 41
        Me.main_form_convert_button.Text = "Convert Document(s)"
        Me.main_form_convert_button.UseVisualStyleBackColor = True
        Me.main_form_convert_button.Visible = False
        '
        'main_form_remove_button
        '
        Me.main_form_remove_button.Location = New System.Drawing.Point(158, 186)
        Me.main_form_remove_button.Name = "main_form_remove_button"
        Me.main_form_remove_button.Size = New System.Drawing.Size(129, 23)
        Me.main_form_remove_button.TabIndex = 42
        Me.main_form_remove_button.Text = "Remove Attachment(s)"
        Me.main_form_remove_button.UseVisualStyleBackColor = True
        '
        'key_form_back_button
        '
        Me.key_form_back_button.Location = New System.Drawing.Point(393, 86)
        Me.key_form_back_button.Name = "key_form_back_button"
        Me.key_form_back_button.Size = New System.Drawing.Size(75, 26)
        Me.key_form_back_button.TabIndex = 43
        Me.key_form_back_button.Text = "Back"
        Me.key_form_back_button.UseVisualStyleBackColor = True
        Me.key_form_back_button.Visible = False
        '
        'BRARANIXMainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(934, 250)
        Me.Controls.Add(Me.key_form_back_button)
        Me.Controls.Add(Me.main_form_remove_button)
        Me.Controls.Add(Me.main_form_convert_button)
        Me.Controls.Add(Me.main_form_attachments_label)
        Me.Controls.Add(Me.main_form_attachment_list_view)
        Me.Controls.Add(Me.main_form_output_rtbox)
        Me.Controls.Add(Me.key_form_button)
        Me.Controls.Add(Me.key_form_product_code_label)
        Me.Controls.Add(Me.key_form_product_code_text_box)
        Me.Controls.Add(Me.key_form_link_label)
        Me.Controls.Add(Me.key_form_text_box)
        Me.Controls.Add(Me.ad_browser)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BRARANIXMainForm"
        Me.Text = "ALEX Desktop for Outlook"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ALEXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseCreditsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeyManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeContactsGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreditsRemainingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaseResumeFromToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InviteAFriendToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FAQsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ad_browser As System.Windows.Forms.WebBrowser
    Private WithEvents key_form_text_box As System.Windows.Forms.TextBox
    Friend WithEvents key_form_link_label As System.Windows.Forms.LinkLabel
    Private WithEvents key_form_product_code_text_box As System.Windows.Forms.TextBox
    Private WithEvents key_form_product_code_label As System.Windows.Forms.Label
    Private WithEvents key_form_button As System.Windows.Forms.Button
    Private WithEvents main_form_output_rtbox As System.Windows.Forms.RichTextBox
    Friend WithEvents main_form_attachment_list_view As System.Windows.Forms.ListView
    Friend WithEvents main_form_attachments_label As System.Windows.Forms.Label
    Private WithEvents main_form_convert_button As System.Windows.Forms.Button
    Friend WithEvents main_form_remove_button As System.Windows.Forms.Button
    Private WithEvents key_form_back_button As System.Windows.Forms.Button
End Class
