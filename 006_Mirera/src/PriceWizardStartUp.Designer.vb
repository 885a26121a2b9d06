Partial Class PriceWizardStartUp

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents blHeader1 As System.Windows.Forms.LinkLabel
    Friend WithEvents blURL1 As Mirera.BLabel
    Friend WithEvents tbURL1 As Mirera.BTextBox
    Friend WithEvents bnUpdate2 As Mirera.BButtonEdit
    Friend WithEvents bnSave2 As Mirera.BButtonSave
    Friend WithEvents tbURL2 As Mirera.BTextBox
    Friend WithEvents blURL2 As Mirera.BLabel
    Friend WithEvents bnUpdate4 As Mirera.BButtonEdit
    Friend WithEvents bnSave4 As Mirera.BButtonSave
    Friend WithEvents tbURL4 As Mirera.BTextBox
    Friend WithEvents blURL4 As Mirera.BLabel
    Friend WithEvents bnUpdate3 As Mirera.BButtonEdit
    Friend WithEvents bnSave3 As Mirera.BButtonSave
    Friend WithEvents tbURL3 As Mirera.BTextBox
    Friend WithEvents blURL3 As Mirera.BLabel
    Friend WithEvents bnUpdate1 As Mirera.BButtonEdit
    Friend WithEvents bnUpdate8 As Mirera.BButtonEdit
    Friend WithEvents bnSave8 As Mirera.BButtonSave
    Friend WithEvents tbURL8 As Mirera.BTextBox
    Friend WithEvents blURL8 As Mirera.BLabel
    Friend WithEvents bnUpdate7 As Mirera.BButtonEdit
    Friend WithEvents bnSave7 As Mirera.BButtonSave
    Friend WithEvents tbURL7 As Mirera.BTextBox
    Friend WithEvents blURL7 As Mirera.BLabel
    Friend WithEvents bnUpdate6 As Mirera.BButtonEdit
    Friend WithEvents bnSave6 As Mirera.BButtonSave
    Friend WithEvents tbURL6 As Mirera.BTextBox
    Friend WithEvents blURL6 As Mirera.BLabel
    Friend WithEvents bnUpdate5 As Mirera.BButtonEdit
    Friend WithEvents bnSave5 As Mirera.BButtonSave
    Friend WithEvents tbURL5 As Mirera.BTextBox
    Friend WithEvents blURL5 As Mirera.BLabel
    Friend WithEvents bnUpdate10 As Mirera.BButtonEdit
    Friend WithEvents bnSave10 As Mirera.BButtonSave
    Friend WithEvents tbURL10 As Mirera.BTextBox
    Friend WithEvents blURL10 As Mirera.BLabel
    Friend WithEvents bnUpdate9 As Mirera.BButtonEdit
    Friend WithEvents bnSave9 As Mirera.BButtonSave
    Friend WithEvents tbURL9 As Mirera.BTextBox
    Friend WithEvents blURL9 As Mirera.BLabel
    Friend WithEvents bnSave1 As Mirera.BButtonSave
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.blHeader1 = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.bnUpdate10 = New Mirera.BButtonEdit
        Me.bnSave10 = New Mirera.BButtonSave
        Me.tbURL10 = New Mirera.BTextBox
        Me.blURL10 = New Mirera.BLabel
        Me.bnUpdate9 = New Mirera.BButtonEdit
        Me.bnSave9 = New Mirera.BButtonSave
        Me.tbURL9 = New Mirera.BTextBox
        Me.blURL9 = New Mirera.BLabel
        Me.bnUpdate8 = New Mirera.BButtonEdit
        Me.bnSave8 = New Mirera.BButtonSave
        Me.tbURL8 = New Mirera.BTextBox
        Me.blURL8 = New Mirera.BLabel
        Me.bnUpdate7 = New Mirera.BButtonEdit
        Me.bnSave7 = New Mirera.BButtonSave
        Me.tbURL7 = New Mirera.BTextBox
        Me.blURL7 = New Mirera.BLabel
        Me.bnUpdate6 = New Mirera.BButtonEdit
        Me.bnSave6 = New Mirera.BButtonSave
        Me.tbURL6 = New Mirera.BTextBox
        Me.blURL6 = New Mirera.BLabel
        Me.bnUpdate5 = New Mirera.BButtonEdit
        Me.bnSave5 = New Mirera.BButtonSave
        Me.tbURL5 = New Mirera.BTextBox
        Me.blURL5 = New Mirera.BLabel
        Me.bnUpdate4 = New Mirera.BButtonEdit
        Me.bnSave4 = New Mirera.BButtonSave
        Me.tbURL4 = New Mirera.BTextBox
        Me.blURL4 = New Mirera.BLabel
        Me.bnUpdate3 = New Mirera.BButtonEdit
        Me.bnSave3 = New Mirera.BButtonSave
        Me.tbURL3 = New Mirera.BTextBox
        Me.blURL3 = New Mirera.BLabel
        Me.bnUpdate2 = New Mirera.BButtonEdit
        Me.bnSave2 = New Mirera.BButtonSave
        Me.tbURL2 = New Mirera.BTextBox
        Me.blURL2 = New Mirera.BLabel
        Me.bnUpdate1 = New Mirera.BButtonEdit
        Me.bnSave1 = New Mirera.BButtonSave
        Me.tbURL1 = New Mirera.BTextBox
        Me.blURL1 = New Mirera.BLabel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'blHeader1
        '
        Me.blHeader1.LinkArea = New System.Windows.Forms.LinkArea(104, 64)
        Me.blHeader1.Location = New System.Drawing.Point(16, 8)
        Me.blHeader1.Name = "blHeader1"
        Me.blHeader1.Size = New System.Drawing.Size(576, 32)
        Me.blHeader1.TabIndex = 0
        Me.blHeader1.TabStop = True
        Me.blHeader1.Text = "The Update Tool allows you to synchronize the pricing information in your databas" & _
        "e with outside source. To see some examples of participating data providers, cli" & _
        "ck here."
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.bnUpdate10)
        Me.Panel1.Controls.Add(Me.bnSave10)
        Me.Panel1.Controls.Add(Me.tbURL10)
        Me.Panel1.Controls.Add(Me.blURL10)
        Me.Panel1.Controls.Add(Me.bnUpdate9)
        Me.Panel1.Controls.Add(Me.bnSave9)
        Me.Panel1.Controls.Add(Me.tbURL9)
        Me.Panel1.Controls.Add(Me.blURL9)
        Me.Panel1.Controls.Add(Me.bnUpdate8)
        Me.Panel1.Controls.Add(Me.bnSave8)
        Me.Panel1.Controls.Add(Me.tbURL8)
        Me.Panel1.Controls.Add(Me.blURL8)
        Me.Panel1.Controls.Add(Me.bnUpdate7)
        Me.Panel1.Controls.Add(Me.bnSave7)
        Me.Panel1.Controls.Add(Me.tbURL7)
        Me.Panel1.Controls.Add(Me.blURL7)
        Me.Panel1.Controls.Add(Me.bnUpdate6)
        Me.Panel1.Controls.Add(Me.bnSave6)
        Me.Panel1.Controls.Add(Me.tbURL6)
        Me.Panel1.Controls.Add(Me.blURL6)
        Me.Panel1.Controls.Add(Me.bnUpdate5)
        Me.Panel1.Controls.Add(Me.bnSave5)
        Me.Panel1.Controls.Add(Me.tbURL5)
        Me.Panel1.Controls.Add(Me.blURL5)
        Me.Panel1.Controls.Add(Me.bnUpdate4)
        Me.Panel1.Controls.Add(Me.bnSave4)
        Me.Panel1.Controls.Add(Me.tbURL4)
        Me.Panel1.Controls.Add(Me.blURL4)
        Me.Panel1.Controls.Add(Me.bnUpdate3)
        Me.Panel1.Controls.Add(Me.bnSave3)
        Me.Panel1.Controls.Add(Me.tbURL3)
        Me.Panel1.Controls.Add(Me.blURL3)
        Me.Panel1.Controls.Add(Me.bnUpdate2)
        Me.Panel1.Controls.Add(Me.bnSave2)
        Me.Panel1.Controls.Add(Me.tbURL2)
        Me.Panel1.Controls.Add(Me.blURL2)
        Me.Panel1.Controls.Add(Me.bnUpdate1)
        Me.Panel1.Controls.Add(Me.bnSave1)
        Me.Panel1.Controls.Add(Me.tbURL1)
        Me.Panel1.Controls.Add(Me.blURL1)
        Me.Panel1.Location = New System.Drawing.Point(8, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(704, 352)
        Me.Panel1.TabIndex = 1
        '
        'bnUpdate10
        '
        Me.bnUpdate10.Enabled = False
        Me.bnUpdate10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate10.Location = New System.Drawing.Point(529, 310)
        Me.bnUpdate10.Name = "bnUpdate10"
        Me.bnUpdate10.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate10.TabIndex = 39
        Me.bnUpdate10.Text = "    Update Prices"
        '
        'bnSave10
        '
        Me.bnSave10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave10.Location = New System.Drawing.Point(440, 310)
        Me.bnSave10.Name = "bnSave10"
        Me.bnSave10.Size = New System.Drawing.Size(80, 25)
        Me.bnSave10.TabIndex = 38
        Me.bnSave10.Text = "    Save"
        '
        'tbURL10
        '
        Me.tbURL10.Location = New System.Drawing.Point(144, 310)
        Me.tbURL10.Name = "tbURL10"
        Me.tbURL10.Size = New System.Drawing.Size(288, 22)
        Me.tbURL10.TabIndex = 37
        Me.tbURL10.Text = ""
        '
        'blURL10
        '
        Me.blURL10.Location = New System.Drawing.Point(8, 312)
        Me.blURL10.Name = "blURL10"
        Me.blURL10.Size = New System.Drawing.Size(136, 16)
        Me.blURL10.TabIndex = 36
        Me.blURL10.Text = "Price Update URL 10:"
        '
        'bnUpdate9
        '
        Me.bnUpdate9.Enabled = False
        Me.bnUpdate9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate9.Location = New System.Drawing.Point(529, 278)
        Me.bnUpdate9.Name = "bnUpdate9"
        Me.bnUpdate9.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate9.TabIndex = 35
        Me.bnUpdate9.Text = "    Update Prices"
        '
        'bnSave9
        '
        Me.bnSave9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave9.Location = New System.Drawing.Point(440, 278)
        Me.bnSave9.Name = "bnSave9"
        Me.bnSave9.Size = New System.Drawing.Size(80, 25)
        Me.bnSave9.TabIndex = 34
        Me.bnSave9.Text = "    Save"
        '
        'tbURL9
        '
        Me.tbURL9.Location = New System.Drawing.Point(144, 278)
        Me.tbURL9.Name = "tbURL9"
        Me.tbURL9.Size = New System.Drawing.Size(288, 22)
        Me.tbURL9.TabIndex = 33
        Me.tbURL9.Text = ""
        '
        'blURL9
        '
        Me.blURL9.Location = New System.Drawing.Point(8, 280)
        Me.blURL9.Name = "blURL9"
        Me.blURL9.Size = New System.Drawing.Size(128, 16)
        Me.blURL9.TabIndex = 32
        Me.blURL9.Text = "Price Update URL 9:"
        '
        'bnUpdate8
        '
        Me.bnUpdate8.Enabled = False
        Me.bnUpdate8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate8.Location = New System.Drawing.Point(529, 246)
        Me.bnUpdate8.Name = "bnUpdate8"
        Me.bnUpdate8.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate8.TabIndex = 31
        Me.bnUpdate8.Text = "    Update Prices"
        '
        'bnSave8
        '
        Me.bnSave8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave8.Location = New System.Drawing.Point(440, 246)
        Me.bnSave8.Name = "bnSave8"
        Me.bnSave8.Size = New System.Drawing.Size(80, 25)
        Me.bnSave8.TabIndex = 30
        Me.bnSave8.Text = "    Save"
        '
        'tbURL8
        '
        Me.tbURL8.Location = New System.Drawing.Point(144, 246)
        Me.tbURL8.Name = "tbURL8"
        Me.tbURL8.Size = New System.Drawing.Size(288, 22)
        Me.tbURL8.TabIndex = 29
        Me.tbURL8.Text = ""
        '
        'blURL8
        '
        Me.blURL8.Location = New System.Drawing.Point(8, 248)
        Me.blURL8.Name = "blURL8"
        Me.blURL8.Size = New System.Drawing.Size(128, 16)
        Me.blURL8.TabIndex = 28
        Me.blURL8.Text = "Price Update URL 8:"
        '
        'bnUpdate7
        '
        Me.bnUpdate7.Enabled = False
        Me.bnUpdate7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate7.Location = New System.Drawing.Point(529, 214)
        Me.bnUpdate7.Name = "bnUpdate7"
        Me.bnUpdate7.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate7.TabIndex = 27
        Me.bnUpdate7.Text = "    Update Prices"
        '
        'bnSave7
        '
        Me.bnSave7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave7.Location = New System.Drawing.Point(440, 214)
        Me.bnSave7.Name = "bnSave7"
        Me.bnSave7.Size = New System.Drawing.Size(80, 25)
        Me.bnSave7.TabIndex = 26
        Me.bnSave7.Text = "    Save"
        '
        'tbURL7
        '
        Me.tbURL7.Location = New System.Drawing.Point(144, 214)
        Me.tbURL7.Name = "tbURL7"
        Me.tbURL7.Size = New System.Drawing.Size(288, 22)
        Me.tbURL7.TabIndex = 25
        Me.tbURL7.Text = ""
        '
        'blURL7
        '
        Me.blURL7.Location = New System.Drawing.Point(8, 216)
        Me.blURL7.Name = "blURL7"
        Me.blURL7.Size = New System.Drawing.Size(128, 16)
        Me.blURL7.TabIndex = 24
        Me.blURL7.Text = "Price Update URL 7:"
        '
        'bnUpdate6
        '
        Me.bnUpdate6.Enabled = False
        Me.bnUpdate6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate6.Location = New System.Drawing.Point(529, 182)
        Me.bnUpdate6.Name = "bnUpdate6"
        Me.bnUpdate6.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate6.TabIndex = 23
        Me.bnUpdate6.Text = "    Update Prices"
        '
        'bnSave6
        '
        Me.bnSave6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave6.Location = New System.Drawing.Point(440, 182)
        Me.bnSave6.Name = "bnSave6"
        Me.bnSave6.Size = New System.Drawing.Size(80, 25)
        Me.bnSave6.TabIndex = 22
        Me.bnSave6.Text = "    Save"
        '
        'tbURL6
        '
        Me.tbURL6.Location = New System.Drawing.Point(144, 182)
        Me.tbURL6.Name = "tbURL6"
        Me.tbURL6.Size = New System.Drawing.Size(288, 22)
        Me.tbURL6.TabIndex = 21
        Me.tbURL6.Text = ""
        '
        'blURL6
        '
        Me.blURL6.Location = New System.Drawing.Point(8, 184)
        Me.blURL6.Name = "blURL6"
        Me.blURL6.Size = New System.Drawing.Size(128, 16)
        Me.blURL6.TabIndex = 20
        Me.blURL6.Text = "Price Update URL 6:"
        '
        'bnUpdate5
        '
        Me.bnUpdate5.Enabled = False
        Me.bnUpdate5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate5.Location = New System.Drawing.Point(529, 150)
        Me.bnUpdate5.Name = "bnUpdate5"
        Me.bnUpdate5.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate5.TabIndex = 19
        Me.bnUpdate5.Text = "    Update Prices"
        '
        'bnSave5
        '
        Me.bnSave5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave5.Location = New System.Drawing.Point(440, 150)
        Me.bnSave5.Name = "bnSave5"
        Me.bnSave5.Size = New System.Drawing.Size(80, 25)
        Me.bnSave5.TabIndex = 18
        Me.bnSave5.Text = "    Save"
        '
        'tbURL5
        '
        Me.tbURL5.Location = New System.Drawing.Point(144, 150)
        Me.tbURL5.Name = "tbURL5"
        Me.tbURL5.Size = New System.Drawing.Size(288, 22)
        Me.tbURL5.TabIndex = 17
        Me.tbURL5.Text = ""
        '
        'blURL5
        '
        Me.blURL5.Location = New System.Drawing.Point(8, 152)
        Me.blURL5.Name = "blURL5"
        Me.blURL5.Size = New System.Drawing.Size(128, 16)
        Me.blURL5.TabIndex = 16
        Me.blURL5.Text = "Price Update URL 5:"
        '
        'bnUpdate4
        '
        Me.bnUpdate4.Enabled = False
        Me.bnUpdate4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate4.Location = New System.Drawing.Point(529, 118)
        Me.bnUpdate4.Name = "bnUpdate4"
        Me.bnUpdate4.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate4.TabIndex = 15
        Me.bnUpdate4.Text = "    Update Prices"
        '
        'bnSave4
        '
        Me.bnSave4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave4.Location = New System.Drawing.Point(440, 118)
        Me.bnSave4.Name = "bnSave4"
        Me.bnSave4.Size = New System.Drawing.Size(80, 25)
        Me.bnSave4.TabIndex = 14
        Me.bnSave4.Text = "    Save"
        '
        'tbURL4
        '
        Me.tbURL4.Location = New System.Drawing.Point(144, 118)
        Me.tbURL4.Name = "tbURL4"
        Me.tbURL4.Size = New System.Drawing.Size(288, 22)
        Me.tbURL4.TabIndex = 13
        Me.tbURL4.Text = ""
        '
        'blURL4
        '
        Me.blURL4.Location = New System.Drawing.Point(8, 120)
        Me.blURL4.Name = "blURL4"
        Me.blURL4.Size = New System.Drawing.Size(128, 16)
        Me.blURL4.TabIndex = 12
        Me.blURL4.Text = "Price Update URL 4:"
        '
        'bnUpdate3
        '
        Me.bnUpdate3.Enabled = False
        Me.bnUpdate3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate3.Location = New System.Drawing.Point(529, 86)
        Me.bnUpdate3.Name = "bnUpdate3"
        Me.bnUpdate3.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate3.TabIndex = 11
        Me.bnUpdate3.Text = "    Update Prices"
        '
        'bnSave3
        '
        Me.bnSave3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave3.Location = New System.Drawing.Point(440, 86)
        Me.bnSave3.Name = "bnSave3"
        Me.bnSave3.Size = New System.Drawing.Size(80, 25)
        Me.bnSave3.TabIndex = 10
        Me.bnSave3.Text = "    Save"
        '
        'tbURL3
        '
        Me.tbURL3.Location = New System.Drawing.Point(144, 86)
        Me.tbURL3.Name = "tbURL3"
        Me.tbURL3.Size = New System.Drawing.Size(288, 22)
        Me.tbURL3.TabIndex = 9
        Me.tbURL3.Text = ""
        '
        'blURL3
        '
        Me.blURL3.Location = New System.Drawing.Point(8, 88)
        Me.blURL3.Name = "blURL3"
        Me.blURL3.Size = New System.Drawing.Size(128, 16)
        Me.blURL3.TabIndex = 8
        Me.blURL3.Text = "Price Update URL 3:"
        '
        'bnUpdate2
        '
        Me.bnUpdate2.Enabled = False
        Me.bnUpdate2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate2.Location = New System.Drawing.Point(529, 54)
        Me.bnUpdate2.Name = "bnUpdate2"
        Me.bnUpdate2.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate2.TabIndex = 7
        Me.bnUpdate2.Text = "    Update Prices"
        '
        'bnSave2
        '
        Me.bnSave2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave2.Location = New System.Drawing.Point(440, 54)
        Me.bnSave2.Name = "bnSave2"
        Me.bnSave2.Size = New System.Drawing.Size(80, 25)
        Me.bnSave2.TabIndex = 6
        Me.bnSave2.Text = "    Save"
        '
        'tbURL2
        '
        Me.tbURL2.Location = New System.Drawing.Point(144, 54)
        Me.tbURL2.Name = "tbURL2"
        Me.tbURL2.Size = New System.Drawing.Size(288, 22)
        Me.tbURL2.TabIndex = 5
        Me.tbURL2.Text = ""
        '
        'blURL2
        '
        Me.blURL2.Location = New System.Drawing.Point(8, 56)
        Me.blURL2.Name = "blURL2"
        Me.blURL2.Size = New System.Drawing.Size(128, 16)
        Me.blURL2.TabIndex = 4
        Me.blURL2.Text = "Price Update URL 2:"
        '
        'bnUpdate1
        '
        Me.bnUpdate1.Enabled = False
        Me.bnUpdate1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnUpdate1.Location = New System.Drawing.Point(529, 22)
        Me.bnUpdate1.Name = "bnUpdate1"
        Me.bnUpdate1.Size = New System.Drawing.Size(136, 25)
        Me.bnUpdate1.TabIndex = 3
        Me.bnUpdate1.Text = "    Update Prices"
        '
        'bnSave1
        '
        Me.bnSave1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave1.Location = New System.Drawing.Point(440, 22)
        Me.bnSave1.Name = "bnSave1"
        Me.bnSave1.Size = New System.Drawing.Size(80, 25)
        Me.bnSave1.TabIndex = 2
        Me.bnSave1.Text = "    Save"
        '
        'tbURL1
        '
        Me.tbURL1.Location = New System.Drawing.Point(144, 22)
        Me.tbURL1.Name = "tbURL1"
        Me.tbURL1.Size = New System.Drawing.Size(288, 22)
        Me.tbURL1.TabIndex = 1
        Me.tbURL1.Text = ""
        '
        'blURL1
        '
        Me.blURL1.Location = New System.Drawing.Point(8, 24)
        Me.blURL1.Name = "blURL1"
        Me.blURL1.Size = New System.Drawing.Size(128, 16)
        Me.blURL1.TabIndex = 0
        Me.blURL1.Text = "Price Update URL 1:"
        '
        'PriceWizardStartUp
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.blHeader1)
        Me.Name = "PriceWizardStartUp"
        Me.Size = New System.Drawing.Size(736, 488)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
