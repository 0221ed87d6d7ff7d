<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMatRac
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblHELP = New System.Windows.Forms.Label
        Me.lbl21 = New System.Windows.Forms.Label
        Me._lbl_20 = New System.Windows.Forms.Label
        Me._lbl_0 = New System.Windows.Forms.Label
        Me._lbl_1 = New System.Windows.Forms.Label
        Me._lbl_2 = New System.Windows.Forms.Label
        Me._lbl_3 = New System.Windows.Forms.Label
        Me._lbl_4 = New System.Windows.Forms.Label
        Me.T1 = New System.Windows.Forms.TextBox
        Me.T2 = New System.Windows.Forms.TextBox
        Me.T3 = New System.Windows.Forms.TextBox
        Me.T4 = New System.Windows.Forms.TextBox
        Me.T5 = New System.Windows.Forms.TextBox
        Me.cmdStampaj = New System.Windows.Forms.Button
        Me.cmdKraj = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        '_lbl_0
        '
        Me._lbl_0.Location = New System.Drawing.Point(21, 14)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.Size = New System.Drawing.Size(95, 23)
        Me._lbl_0.Text = "SIFRA"
        Me._lbl_0.TabIndex = 50
        '
        'T1
        '
        Me.T1.Location = New System.Drawing.Point(120, 11)
        Me.T1.MaxLength = 5
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(90, 20)
        Me.T1.TabIndex = 0
        '
        '_lbl_1
        '
        Me._lbl_1.Location = New System.Drawing.Point(21, 39)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.Size = New System.Drawing.Size(95, 23)
        Me._lbl_1.Text = "NAZIV"
        Me._lbl_1.TabIndex = 51
        '
        'T2
        '
        Me.T2.Enabled = False
        Me.T2.Location = New System.Drawing.Point(120, 36)
        Me.T2.MaxLength = 50
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(237, 20)
        Me.T2.TabIndex = 1
        '
        '_lbl_2
        '
        Me._lbl_2.Location = New System.Drawing.Point(21, 64)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.Size = New System.Drawing.Size(95, 23)
        Me._lbl_2.Text = "KONTO"
        Me._lbl_2.TabIndex = 52
        '
        'T3
        '
        Me.T3.Enabled = False
        Me.T3.Location = New System.Drawing.Point(120, 61)
        Me.T3.MaxLength = 10
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(90, 20)
        Me.T3.TabIndex = 2
        '
        '_lbl_3
        '
        Me._lbl_3.Location = New System.Drawing.Point(21, 89)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.Size = New System.Drawing.Size(95, 23)
        Me._lbl_3.Text = "INDIKATOR"
        Me._lbl_3.TabIndex = 53
        '
        'T4
        '
        Me.T4.Enabled = False
        Me.T4.Location = New System.Drawing.Point(120, 86)
        Me.T4.MaxLength = 2
        Me.T4.Name = "T4"
        Me.T4.Size = New System.Drawing.Size(90, 20)
        Me.T4.TabIndex = 3
        '
        '_lbl_4
        '
        Me._lbl_4.Location = New System.Drawing.Point(21, 114)
        Me._lbl_4.Name = "_lbl_4"
        Me._lbl_4.Size = New System.Drawing.Size(95, 23)
        Me._lbl_4.Text = "TIP"
        Me._lbl_4.TabIndex = 54
        '
        'T5
        '
        Me.T5.Enabled = False
        Me.T5.Location = New System.Drawing.Point(120, 111)
        Me.T5.MaxLength = 3
        Me.T5.Name = "T5"
        Me.T5.Size = New System.Drawing.Size(90, 20)
        Me.T5.TabIndex = 4
        '
        'lblHELP
        '
        Me.lblHELP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblHELP.Location = New System.Drawing.Point(13, 143)
        Me.lblHELP.Name = "lblHELP"
        Me.lblHELP.Size = New System.Drawing.Size(344, 29)
        Me.lblHELP.Text = "ENTER=napred   ESC=nazad   F2=nalazenje   F11=brisanje   F12=kraj rada"
        Me.lblHELP.TabIndex = 80
        Me.lblHELP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lbl_20
        '
        Me._lbl_20.Location = New System.Drawing.Point(21, 189)
        Me._lbl_20.Name = "_lbl_20"
        Me._lbl_20.Size = New System.Drawing.Size(73, 23)
        Me._lbl_20.Text = "Najveca sifra"
        Me._lbl_20.TabIndex = 70
        '
        'lbl21
        '
        Me.lbl21.BackColor = System.Drawing.Color.LightBlue
        Me.lbl21.Location = New System.Drawing.Point(100, 189)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(90, 20)
        Me.lbl21.TabIndex = 81
        Me.lbl21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdStampaj
        '
        Me.cmdStampaj.Location = New System.Drawing.Point(205, 179)
        Me.cmdStampaj.Name = "cmdStampaj"
        Me.cmdStampaj.Size = New System.Drawing.Size(73, 35)
        Me.cmdStampaj.TabIndex = 100
        Me.cmdStampaj.Text = "Stampaj"
        '
        'cmdKraj
        '
        Me.cmdKraj.BackgroundImage = Global.Magacinsko.My.Resources.Resources.Bitmap5
        Me.cmdKraj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdKraj.Location = New System.Drawing.Point(284, 179)
        Me.cmdKraj.Name = "cmdKraj"
        Me.cmdKraj.Size = New System.Drawing.Size(73, 35)
        Me.cmdKraj.TabIndex = 101
        '
        'frmMatRac
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(383, 229)
        Me.Controls.Add(Me.cmdStampaj)
        Me.Controls.Add(Me.cmdKraj)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.T4)
        Me.Controls.Add(Me.T5)
        Me.Controls.Add(Me.lblHELP)
        Me.Controls.Add(Me.lbl21)
        Me.Controls.Add(Me._lbl_20)
        Me.Controls.Add(Me._lbl_0)
        Me.Controls.Add(Me._lbl_1)
        Me.Controls.Add(Me._lbl_2)
        Me.Controls.Add(Me._lbl_3)
        Me.Controls.Add(Me._lbl_4)
        Me.MaximizeBox = False
        Me.Name = "frmMatRac"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "OBJEKAT"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblHELP As System.Windows.Forms.Label
    Public WithEvents lbl21 As System.Windows.Forms.Label
    Public WithEvents _lbl_20 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents _lbl_3 As System.Windows.Forms.Label
    Public WithEvents _lbl_4 As System.Windows.Forms.Label
    Public WithEvents T1 As System.Windows.Forms.TextBox
    Public WithEvents T2 As System.Windows.Forms.TextBox
    Public WithEvents T3 As System.Windows.Forms.TextBox
    Public WithEvents T4 As System.Windows.Forms.TextBox
    Public WithEvents T5 As System.Windows.Forms.TextBox
    Public WithEvents cmdStampaj As System.Windows.Forms.Button
    Public WithEvents cmdKraj As System.Windows.Forms.Button
End Class
