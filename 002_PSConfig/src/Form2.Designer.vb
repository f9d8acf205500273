Partial Public Class Form2
    Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents cmbPrinter1 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbPrinter2 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbPrinter3 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbPrinter4 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbPrinter5 As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents Registration As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmbPrinter1 = New System.Windows.Forms.ComboBox
		Me.cmbPrinter2 = New System.Windows.Forms.ComboBox
		Me.cmbPrinter3 = New System.Windows.Forms.ComboBox
		Me.cmbPrinter4 = New System.Windows.Forms.ComboBox
		Me.cmbPrinter5 = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.btnOK = New System.Windows.Forms.Button
		Me.Registration = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmbPrinter1
		'
		Me.cmbPrinter1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPrinter1.Location = New System.Drawing.Point(8, 32)
		Me.cmbPrinter1.Name = "cmbPrinter1"
		Me.cmbPrinter1.Size = New System.Drawing.Size(280, 21)
		Me.cmbPrinter1.TabIndex = 0
		'
		'cmbPrinter2
		'
		Me.cmbPrinter2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPrinter2.Location = New System.Drawing.Point(8, 80)
		Me.cmbPrinter2.Name = "cmbPrinter2"
		Me.cmbPrinter2.Size = New System.Drawing.Size(280, 21)
		Me.cmbPrinter2.TabIndex = 1
		'
		'cmbPrinter3
		'
		Me.cmbPrinter3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPrinter3.Location = New System.Drawing.Point(8, 128)
		Me.cmbPrinter3.Name = "cmbPrinter3"
		Me.cmbPrinter3.Size = New System.Drawing.Size(280, 21)
		Me.cmbPrinter3.TabIndex = 2
		'
		'cmbPrinter4
		'
		Me.cmbPrinter4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPrinter4.Location = New System.Drawing.Point(8, 176)
		Me.cmbPrinter4.Name = "cmbPrinter4"
		Me.cmbPrinter4.Size = New System.Drawing.Size(280, 21)
		Me.cmbPrinter4.TabIndex = 3
		'
		'cmbPrinter5
		'
		Me.cmbPrinter5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPrinter5.Location = New System.Drawing.Point(8, 224)
		Me.cmbPrinter5.Name = "cmbPrinter5"
		Me.cmbPrinter5.Size = New System.Drawing.Size(280, 21)
		Me.cmbPrinter5.TabIndex = 4
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(280, 16)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Please select your Printer1:"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 64)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(280, 16)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Please select your Printer2:"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 112)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(280, 16)
		Me.Label3.TabIndex = 7
		Me.Label3.Text = "Please select your Printer3:"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(8, 160)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(280, 16)
		Me.Label4.TabIndex = 8
		Me.Label4.Text = "Please select your Printer4:"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(8, 208)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(280, 16)
		Me.Label5.TabIndex = 9
		Me.Label5.Text = "Please select your Printer5:"
		'
		'btnOK
		'
		Me.btnOK.Location = New System.Drawing.Point(216, 256)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(72, 24)
		Me.btnOK.TabIndex = 10
		Me.btnOK.Text = "&OK"
		'
		'Registration
		'
		Me.Registration.Location = New System.Drawing.Point(8, 256)
		Me.Registration.Name = "Registration"
		Me.Registration.Size = New System.Drawing.Size(200, 32)
		Me.Registration.TabIndex = 11
		Me.Registration.Text = "Registered by x for y"
		'
		'Form2
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(296, 290)
		Me.Controls.Add(Me.Registration)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cmbPrinter5)
		Me.Controls.Add(Me.cmbPrinter4)
		Me.Controls.Add(Me.cmbPrinter3)
		Me.Controls.Add(Me.cmbPrinter2)
		Me.Controls.Add(Me.cmbPrinter1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form2"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "PrinterSwitcher Config"
		Me.ResumeLayout(False)

	End Sub
End Class
