<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class USOSLogIn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(USOSLogIn))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.textLabel = New System.Windows.Forms.Label
        Me.acptButton = New System.Windows.Forms.Button
        Me.passTextBox = New System.Windows.Forms.TextBox
        Me.userTextBox = New System.Windows.Forms.TextBox
        Me.passLabel = New System.Windows.Forms.Label
        Me.userLabel = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.Controls.Add(Me.textLabel)
        Me.Panel1.Controls.Add(Me.acptButton)
        Me.Panel1.Controls.Add(Me.passTextBox)
        Me.Panel1.Controls.Add(Me.userTextBox)
        Me.Panel1.Controls.Add(Me.passLabel)
        Me.Panel1.Controls.Add(Me.userLabel)
        Me.Panel1.Location = New System.Drawing.Point(11, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 115)
        Me.Panel1.TabIndex = 0
        '
        'textLabel
        '
        Me.textLabel.AutoSize = True
        Me.textLabel.ForeColor = System.Drawing.Color.Red
        Me.textLabel.Location = New System.Drawing.Point(7, 57)
        Me.textLabel.Name = "textLabel"
        Me.textLabel.Size = New System.Drawing.Size(0, 13)
        Me.textLabel.TabIndex = 4
        '
        'acptButton
        '
        Me.acptButton.Location = New System.Drawing.Point(121, 89)
        Me.acptButton.Name = "acptButton"
        Me.acptButton.Size = New System.Drawing.Size(75, 23)
        Me.acptButton.TabIndex = 3
        Me.acptButton.Text = "Aceptar"
        Me.acptButton.UseVisualStyleBackColor = True
        '
        'passTextBox
        '
        Me.passTextBox.Location = New System.Drawing.Point(97, 31)
        Me.passTextBox.Name = "passTextBox"
        Me.passTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.passTextBox.Size = New System.Drawing.Size(100, 20)
        Me.passTextBox.TabIndex = 2
        '
        'userTextBox
        '
        Me.userTextBox.Location = New System.Drawing.Point(97, 4)
        Me.userTextBox.Name = "userTextBox"
        Me.userTextBox.Size = New System.Drawing.Size(100, 20)
        Me.userTextBox.TabIndex = 1
        '
        'passLabel
        '
        Me.passLabel.AutoSize = True
        Me.passLabel.Location = New System.Drawing.Point(4, 34)
        Me.passLabel.Name = "passLabel"
        Me.passLabel.Size = New System.Drawing.Size(64, 13)
        Me.passLabel.TabIndex = 0
        Me.passLabel.Text = "Contraseña:"
        '
        'userLabel
        '
        Me.userLabel.AutoSize = True
        Me.userLabel.Location = New System.Drawing.Point(4, 7)
        Me.userLabel.Name = "userLabel"
        Me.userLabel.Size = New System.Drawing.Size(46, 13)
        Me.userLabel.TabIndex = 0
        Me.userLabel.Text = "Usuario:"
        '
        'USOSLogIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(223, 139)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "USOSLogIn"
        Me.Text = "USOS - Log In"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents passTextBox As System.Windows.Forms.TextBox
    Friend WithEvents userTextBox As System.Windows.Forms.TextBox
    Friend WithEvents passLabel As System.Windows.Forms.Label
    Friend WithEvents userLabel As System.Windows.Forms.Label
    Friend WithEvents acptButton As System.Windows.Forms.Button
    Friend WithEvents textLabel As System.Windows.Forms.Label
End Class
