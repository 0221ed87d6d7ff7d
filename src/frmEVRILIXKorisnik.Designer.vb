<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEVRILIXKorisnik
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
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.T1 = New System.Windows.Forms.TextBox()
        Me.T2 = New System.Windows.Forms.TextBox()
        Me.T3 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.T4 = New System.Windows.Forms.TextBox()
        Me.cmdPotvrda = New System.Windows.Forms.Button()
        Me.cmdKraj = New System.Windows.Forms.Button()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.T5 = New System.Windows.Forms.TextBox()
        Me.T6 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(12, 20)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(75, 13)
        Me.lbl1.TabIndex = 9
        Me.lbl1.Text = "Korisnicko ime"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(12, 72)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(44, 13)
        Me.lbl3.TabIndex = 10
        Me.lbl3.Text = "Lozinka"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(12, 98)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(80, 13)
        Me.lbl4.TabIndex = 11
        Me.lbl4.Text = "Potvrda lozinke"
        '
        'T1
        '
        Me.T1.Location = New System.Drawing.Point(144, 17)
        Me.T1.MaxLength = 8
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(145, 20)
        Me.T1.TabIndex = 0
        '
        'T2
        '
        Me.T2.Enabled = False
        Me.T2.Location = New System.Drawing.Point(144, 43)
        Me.T2.MaxLength = 14
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(145, 20)
        Me.T2.TabIndex = 1
        Me.T2.UseSystemPasswordChar = True
        Me.T2.Visible = False
        '
        'T3
        '
        Me.T3.Enabled = False
        Me.T3.Location = New System.Drawing.Point(144, 69)
        Me.T3.MaxLength = 14
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(145, 20)
        Me.T3.TabIndex = 2
        Me.T3.UseSystemPasswordChar = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(12, 46)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(68, 13)
        Me.lbl2.TabIndex = 8
        Me.lbl2.Text = "Stara lozinka"
        Me.lbl2.Visible = False
        '
        'T4
        '
        Me.T4.Enabled = False
        Me.T4.Location = New System.Drawing.Point(144, 95)
        Me.T4.MaxLength = 14
        Me.T4.Name = "T4"
        Me.T4.Size = New System.Drawing.Size(145, 20)
        Me.T4.TabIndex = 3
        Me.T4.UseSystemPasswordChar = True
        '
        'cmdPotvrda
        '
        Me.cmdPotvrda.Enabled = False
        Me.cmdPotvrda.Location = New System.Drawing.Point(133, 216)
        Me.cmdPotvrda.Name = "cmdPotvrda"
        Me.cmdPotvrda.Size = New System.Drawing.Size(74, 40)
        Me.cmdPotvrda.TabIndex = 6
        Me.cmdPotvrda.Text = "Potvrdi"
        Me.cmdPotvrda.UseVisualStyleBackColor = True
        '
        'cmdKraj
        '
        Me.cmdKraj.BackgroundImage = My.Resources.Resources.Bitmap5
        Me.cmdKraj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdKraj.Location = New System.Drawing.Point(214, 216)
        Me.cmdKraj.Name = "cmdKraj"
        Me.cmdKraj.Size = New System.Drawing.Size(74, 40)
        Me.cmdKraj.TabIndex = 7
        Me.cmdKraj.UseVisualStyleBackColor = True
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(12, 124)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(29, 13)
        Me.lbl5.TabIndex = 12
        Me.lbl5.Text = "Nivo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 150)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Napomena"
        '
        'T5
        '
        Me.T5.Enabled = False
        Me.T5.Location = New System.Drawing.Point(144, 121)
        Me.T5.MaxLength = 14
        Me.T5.Name = "T5"
        Me.T5.Size = New System.Drawing.Size(145, 20)
        Me.T5.TabIndex = 4
        '
        'T6
        '
        Me.T6.Enabled = False
        Me.T6.Location = New System.Drawing.Point(144, 147)
        Me.T6.MaxLength = 14
        Me.T6.Multiline = True
        Me.T6.Name = "T6"
        Me.T6.Size = New System.Drawing.Size(145, 63)
        Me.T6.TabIndex = 5
        '
        'frmEVRILIXKorisnik
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(306, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.T6)
        Me.Controls.Add(Me.T5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.cmdKraj)
        Me.Controls.Add(Me.cmdPotvrda)
        Me.Controls.Add(Me.T4)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl1)
        Me.Name = "frmEVRILIXKorisnik"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "KORISNIK"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents T1 As System.Windows.Forms.TextBox
    Friend WithEvents T2 As System.Windows.Forms.TextBox
    Friend WithEvents T3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents T4 As System.Windows.Forms.TextBox
    Friend WithEvents cmdPotvrda As System.Windows.Forms.Button
    Friend WithEvents cmdKraj As System.Windows.Forms.Button
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents T5 As System.Windows.Forms.TextBox
    Friend WithEvents T6 As System.Windows.Forms.TextBox
End Class
