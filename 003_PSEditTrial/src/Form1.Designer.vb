Partial Class Form1
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents PrinterName1 As System.Windows.Forms.TextBox
    Friend WithEvents PrinterName2 As System.Windows.Forms.TextBox
    Friend WithEvents PrinterName3 As System.Windows.Forms.TextBox
    Friend WithEvents PrinterName4 As System.Windows.Forms.TextBox
    Friend WithEvents PrinterName5 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNederlands As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GUID As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnglish As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNederlands As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Audience As System.Windows.Forms.TextBox
    Friend WithEvents Registration As System.Windows.Forms.Label
    Friend WithEvents mnuReadMe As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuEnglish = New System.Windows.Forms.MenuItem
        Me.mnuNederlands = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuReadMe = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.PrinterName1 = New System.Windows.Forms.TextBox
        Me.PrinterName2 = New System.Windows.Forms.TextBox
        Me.PrinterName3 = New System.Windows.Forms.TextBox
        Me.PrinterName4 = New System.Windows.Forms.TextBox
        Me.PrinterName5 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnPreview = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbNederlands = New System.Windows.Forms.RadioButton
        Me.rdbEnglish = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbPrinters = New System.Windows.Forms.ComboBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.GUID = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnGenerate = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Audience = New System.Windows.Forms.TextBox
        Me.Registration = New System.Windows.Forms.Label
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.MenuItem3, Me.mnuExit})
        Me.MenuItem1.Text = "File"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "&New"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Text = "&Open..."
        '
        'mnuSave
        '
        Me.mnuSave.Enabled = False
        Me.mnuSave.Index = 2
        Me.mnuSave.Text = "&Save..."
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 3
        Me.mnuSaveAs.MdiList = True
        Me.mnuSaveAs.Text = "Save &As..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 5
        Me.mnuExit.Text = "E&xit"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReadMe, Me.MenuItem4, Me.mnuEnglish, Me.mnuNederlands, Me.MenuItem5, Me.mnuAbout})
        Me.MenuItem2.Text = "&Help"
        '
        'mnuEnglish
        '
        Me.mnuEnglish.Checked = True
        Me.mnuEnglish.Index = 2
        Me.mnuEnglish.Text = "English"
        '
        'mnuNederlands
        '
        Me.mnuNederlands.Index = 3
        Me.mnuNederlands.Text = "Nederlands"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'mnuReadMe
        '
        Me.mnuReadMe.Index = 0
        Me.mnuReadMe.Text = "&Display ReadMe"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 5
        Me.mnuAbout.Text = "&About PrintSwitcher"
        '
        'PrinterName1
        '
        Me.PrinterName1.Location = New System.Drawing.Point(16, 40)
        Me.PrinterName1.MaxLength = 30
        Me.PrinterName1.Name = "PrinterName1"
        Me.PrinterName1.Size = New System.Drawing.Size(144, 20)
        Me.PrinterName1.TabIndex = 0
        Me.PrinterName1.Text = ""
        '
        'PrinterName2
        '
        Me.PrinterName2.Location = New System.Drawing.Point(16, 80)
        Me.PrinterName2.MaxLength = 30
        Me.PrinterName2.Name = "PrinterName2"
        Me.PrinterName2.Size = New System.Drawing.Size(144, 20)
        Me.PrinterName2.TabIndex = 1
        Me.PrinterName2.Text = ""
        '
        'PrinterName3
        '
        Me.PrinterName3.Enabled = False
        Me.PrinterName3.Location = New System.Drawing.Point(16, 120)
        Me.PrinterName3.MaxLength = 30
        Me.PrinterName3.Name = "PrinterName3"
        Me.PrinterName3.Size = New System.Drawing.Size(144, 20)
        Me.PrinterName3.TabIndex = 2
        Me.PrinterName3.Text = ""
        '
        'PrinterName4
        '
        Me.PrinterName4.Enabled = False
        Me.PrinterName4.Location = New System.Drawing.Point(16, 160)
        Me.PrinterName4.MaxLength = 30
        Me.PrinterName4.Name = "PrinterName4"
        Me.PrinterName4.Size = New System.Drawing.Size(144, 20)
        Me.PrinterName4.TabIndex = 3
        Me.PrinterName4.Text = ""
        '
        'PrinterName5
        '
        Me.PrinterName5.Enabled = False
        Me.PrinterName5.Location = New System.Drawing.Point(16, 200)
        Me.PrinterName5.MaxLength = 30
        Me.PrinterName5.Name = "PrinterName5"
        Me.PrinterName5.Size = New System.Drawing.Size(144, 20)
        Me.PrinterName5.TabIndex = 4
        Me.PrinterName5.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "First Printer:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Second Printer:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Third Printer:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Fourth Printer:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Fifth Printer:"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(248, 256)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 1
        Me.btnPreview.Text = "Preview"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbNederlands)
        Me.GroupBox1.Controls.Add(Me.rdbEnglish)
        Me.GroupBox1.Location = New System.Drawing.Point(120, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(104, 64)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Language"
        '
        'rdbNederlands
        '
        Me.rdbNederlands.Location = New System.Drawing.Point(16, 40)
        Me.rdbNederlands.Name = "rdbNederlands"
        Me.rdbNederlands.Size = New System.Drawing.Size(80, 16)
        Me.rdbNederlands.TabIndex = 1
        Me.rdbNederlands.Text = "Dutch"
        '
        'rdbEnglish
        '
        Me.rdbEnglish.Checked = True
        Me.rdbEnglish.Location = New System.Drawing.Point(16, 24)
        Me.rdbEnglish.Name = "rdbEnglish"
        Me.rdbEnglish.Size = New System.Drawing.Size(80, 16)
        Me.rdbEnglish.TabIndex = 0
        Me.rdbEnglish.TabStop = True
        Me.rdbEnglish.Text = "English"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.PrinterName3)
        Me.GroupBox2.Controls.Add(Me.PrinterName1)
        Me.GroupBox2.Controls.Add(Me.PrinterName4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.PrinterName2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.PrinterName5)
        Me.GroupBox2.Location = New System.Drawing.Point(232, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 240)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Printer Names"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(328, 256)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "E&xit"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbPrinters)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(104, 64)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Mode"
        '
        'cmbPrinters
        '
        Me.cmbPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrinters.Location = New System.Drawing.Point(16, 24)
        Me.cmbPrinters.Name = "cmbPrinters"
        Me.cmbPrinters.Size = New System.Drawing.Size(72, 21)
        Me.cmbPrinters.TabIndex = 0
        '
        'GUID
        '
        Me.GUID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GUID.Location = New System.Drawing.Point(16, 40)
        Me.GUID.MaxLength = 31
        Me.GUID.Name = "GUID"
        Me.GUID.Size = New System.Drawing.Size(184, 20)
        Me.GUID.TabIndex = 14
        Me.GUID.Text = ""
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnGenerate)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.GUID)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(216, 96)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Registry Settings"
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(128, 64)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(72, 24)
        Me.btnGenerate.TabIndex = 17
        Me.btnGenerate.Text = "Generate"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Unique Identifier:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Audience)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 184)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(216, 64)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Customer/Application"
        '
        'Audience
        '
        Me.Audience.Location = New System.Drawing.Point(16, 24)
        Me.Audience.MaxLength = 30
        Me.Audience.Name = "Audience"
        Me.Audience.Size = New System.Drawing.Size(184, 20)
        Me.Audience.TabIndex = 0
        Me.Audience.Text = ""
        '
        'Registration
        '
        Me.Registration.Location = New System.Drawing.Point(8, 256)
        Me.Registration.Name = "Registration"
        Me.Registration.Size = New System.Drawing.Size(232, 32)
        Me.Registration.TabIndex = 18
        Me.Registration.Text = "Registered to:"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(414, 289)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnPreview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PrintSwitcher Editor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
