Partial Public Class Form3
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
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents Message As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnContinue = New System.Windows.Forms.Button
        Me.Message = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnContinue.Location = New System.Drawing.Point(240, 88)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(72, 24)
        Me.btnContinue.TabIndex = 5
        Me.btnContinue.Text = "&Continue"
        '
        'Message
        '
        Me.Message.Location = New System.Drawing.Point(8, 16)
        Me.Message.Name = "Message"
        Me.Message.Size = New System.Drawing.Size(304, 72)
        Me.Message.TabIndex = 7
        '
        'Form3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(320, 122)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.Message)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PrinterSwitcher Trial Version"
        Me.ResumeLayout(False)

    End Sub

End Class
