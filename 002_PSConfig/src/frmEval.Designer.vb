Partial Public Class frmEval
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
	Friend WithEvents lblEval As System.Windows.Forms.Label
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.lblEval = New System.Windows.Forms.Label
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.SuspendLayout()
		'
		'lblEval
		'
		Me.lblEval.Location = New System.Drawing.Point(8, 16)
		Me.lblEval.Name = "lblEval"
		Me.lblEval.Size = New System.Drawing.Size(288, 64)
		Me.lblEval.TabIndex = 0
		Me.lblEval.Text = "lblEval"
		'
		'Timer1
		'
		Me.Timer1.Interval = 10000
		'
		'frmEval
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(298, 90)
		Me.ControlBox = False
		Me.Controls.Add(Me.lblEval)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEval"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Eval"
		Me.ResumeLayout(False)

	End Sub
End Class
