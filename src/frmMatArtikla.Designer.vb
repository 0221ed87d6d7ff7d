<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMatArtikla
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
        Me._lbl_5 = New System.Windows.Forms.Label
        Me._lbl_6 = New System.Windows.Forms.Label
        Me._lbl_7 = New System.Windows.Forms.Label
        Me._lbl_8 = New System.Windows.Forms.Label
        Me._lbl_9 = New System.Windows.Forms.Label
        Me._lbl_10 = New System.Windows.Forms.Label
        Me.T1 = New System.Windows.Forms.TextBox
        Me.T2 = New System.Windows.Forms.TextBox
        Me.T3 = New System.Windows.Forms.TextBox
        Me.T4 = New System.Windows.Forms.TextBox
        Me.T5 = New System.Windows.Forms.TextBox
        Me.T6 = New System.Windows.Forms.TextBox
        Me.T7 = New System.Windows.Forms.TextBox
        Me.T8 = New System.Windows.Forms.TextBox
        Me.T9 = New System.Windows.Forms.TextBox
        Me.T10 = New System.Windows.Forms.TextBox
        Me.T11 = New System.Windows.Forms.TextBox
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
        Me.T1.MaxLength = 20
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
        Me._lbl_2.Text = "JED. MERE"
        Me._lbl_2.TabIndex = 52
        '
        'T3
        '
        Me.T3.Enabled = False
        Me.T3.Location = New System.Drawing.Point(120, 61)
        Me.T3.MaxLength = 5
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(90, 20)
        Me.T3.TabIndex = 2
        '
        '_lbl_3
        '
        Me._lbl_3.Location = New System.Drawing.Point(21, 89)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.Size = New System.Drawing.Size(95, 23)
        Me._lbl_3.Text = "TARIFNI BROJ"
        Me._lbl_3.TabIndex = 53
        '
        'T4
        '
        Me.T4.Enabled = False
        Me.T4.Location = New System.Drawing.Point(120, 86)
        Me.T4.MaxLength = 5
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
        '_lbl_5
        '
        Me._lbl_5.Location = New System.Drawing.Point(21, 139)
        Me._lbl_5.Name = "_lbl_5"
        Me._lbl_5.Size = New System.Drawing.Size(95, 23)
        Me._lbl_5.Text = "INDIKATOR"
        Me._lbl_5.TabIndex = 55
        '
        'T6
        '
        Me.T6.Enabled = False
        Me.T6.Location = New System.Drawing.Point(120, 136)
        Me.T6.MaxLength = 3
        Me.T6.Name = "T6"
        Me.T6.Size = New System.Drawing.Size(90, 20)
        Me.T6.TabIndex = 5
        '
        '_lbl_6
        '
        Me._lbl_6.Location = New System.Drawing.Point(21, 164)
        Me._lbl_6.Name = "_lbl_6"
        Me._lbl_6.Size = New System.Drawing.Size(95, 23)
        Me._lbl_6.Text = "INDIKATOR VA"
        Me._lbl_6.TabIndex = 56
        '
        'T7
        '
        Me.T7.Enabled = False
        Me.T7.Location = New System.Drawing.Point(120, 161)
        Me.T7.MaxLength = 3
        Me.T7.Name = "T7"
        Me.T7.Size = New System.Drawing.Size(90, 20)
        Me.T7.TabIndex = 6
        '
        '_lbl_7
        '
        Me._lbl_7.Location = New System.Drawing.Point(21, 189)
        Me._lbl_7.Name = "_lbl_7"
        Me._lbl_7.Size = New System.Drawing.Size(95, 23)
        Me._lbl_7.Text = "TAKSA"
        Me._lbl_7.TabIndex = 57
        '
        'T8
        '
        Me.T8.Enabled = False
        Me.T8.Location = New System.Drawing.Point(120, 186)
        Me.T8.MaxLength = 12
        Me.T8.Name = "T8"
        Me.T8.Size = New System.Drawing.Size(90, 20)
        Me.T8.TabIndex = 7
        '
        '_lbl_8
        '
        Me._lbl_8.Location = New System.Drawing.Point(21, 214)
        Me._lbl_8.Name = "_lbl_8"
        Me._lbl_8.Size = New System.Drawing.Size(95, 23)
        Me._lbl_8.Text = "PLANSKA CENA"
        Me._lbl_8.TabIndex = 58
        '
        'T9
        '
        Me.T9.Enabled = False
        Me.T9.Location = New System.Drawing.Point(120, 211)
        Me.T9.MaxLength = 12
        Me.T9.Name = "T9"
        Me.T9.Size = New System.Drawing.Size(90, 20)
        Me.T9.TabIndex = 8
        '
        '_lbl_9
        '
        Me._lbl_9.Location = New System.Drawing.Point(21, 239)
        Me._lbl_9.Name = "_lbl_9"
        Me._lbl_9.Size = New System.Drawing.Size(95, 23)
        Me._lbl_9.Text = "TEZINA"
        Me._lbl_9.TabIndex = 59
        '
        'T10
        '
        Me.T10.Enabled = False
        Me.T10.Location = New System.Drawing.Point(120, 236)
        Me.T10.MaxLength = 12
        Me.T10.Name = "T10"
        Me.T10.Size = New System.Drawing.Size(90, 20)
        Me.T10.TabIndex = 9
        '
        '_lbl_10
        '
        Me._lbl_10.Location = New System.Drawing.Point(21, 264)
        Me._lbl_10.Name = "_lbl_10"
        Me._lbl_10.Size = New System.Drawing.Size(95, 23)
        Me._lbl_10.Text = "BARKOD"
        Me._lbl_10.TabIndex = 60
        '
        'T11
        '
        Me.T11.Enabled = False
        Me.T11.Location = New System.Drawing.Point(120, 261)
        Me.T11.MaxLength = 20
        Me.T11.Name = "T11"
        Me.T11.Size = New System.Drawing.Size(237, 20)
        Me.T11.TabIndex = 10
        '
        'lblHELP
        '
        Me.lblHELP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblHELP.Location = New System.Drawing.Point(13, 293)
        Me.lblHELP.Name = "lblHELP"
        Me.lblHELP.Size = New System.Drawing.Size(344, 29)
        Me.lblHELP.Text = "ENTER=napred   ESC=nazad   F2=nalazenje   F11=brisanje   F12=kraj rada"
        Me.lblHELP.TabIndex = 80
        Me.lblHELP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lbl_20
        '
        Me._lbl_20.Location = New System.Drawing.Point(21, 339)
        Me._lbl_20.Name = "_lbl_20"
        Me._lbl_20.Size = New System.Drawing.Size(73, 23)
        Me._lbl_20.Text = "Najveca sifra"
        Me._lbl_20.TabIndex = 70
        '
        'lbl21
        '
        Me.lbl21.BackColor = System.Drawing.Color.LightBlue
        Me.lbl21.Location = New System.Drawing.Point(100, 339)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(90, 20)
        Me.lbl21.TabIndex = 81
        Me.lbl21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdStampaj
        '
        Me.cmdStampaj.Location = New System.Drawing.Point(205, 329)
        Me.cmdStampaj.Name = "cmdStampaj"
        Me.cmdStampaj.Size = New System.Drawing.Size(73, 35)
        Me.cmdStampaj.TabIndex = 100
        Me.cmdStampaj.Text = "Stampaj"
        '
        'cmdKraj
        '
        Me.cmdKraj.BackgroundImage = Global.Magacinsko.My.Resources.Resources.Bitmap5
        Me.cmdKraj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdKraj.Location = New System.Drawing.Point(284, 329)
        Me.cmdKraj.Name = "cmdKraj"
        Me.cmdKraj.Size = New System.Drawing.Size(73, 35)
        Me.cmdKraj.TabIndex = 101
        '
        'frmMatArtikla
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(383, 379)
        Me.Controls.Add(Me.cmdStampaj)
        Me.Controls.Add(Me.cmdKraj)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.T4)
        Me.Controls.Add(Me.T5)
        Me.Controls.Add(Me.T6)
        Me.Controls.Add(Me.T7)
        Me.Controls.Add(Me.T8)
        Me.Controls.Add(Me.T9)
        Me.Controls.Add(Me.T10)
        Me.Controls.Add(Me.T11)
        Me.Controls.Add(Me.lblHELP)
        Me.Controls.Add(Me.lbl21)
        Me.Controls.Add(Me._lbl_20)
        Me.Controls.Add(Me._lbl_0)
        Me.Controls.Add(Me._lbl_1)
        Me.Controls.Add(Me._lbl_2)
        Me.Controls.Add(Me._lbl_3)
        Me.Controls.Add(Me._lbl_4)
        Me.Controls.Add(Me._lbl_5)
        Me.Controls.Add(Me._lbl_6)
        Me.Controls.Add(Me._lbl_7)
        Me.Controls.Add(Me._lbl_8)
        Me.Controls.Add(Me._lbl_9)
        Me.Controls.Add(Me._lbl_10)
        Me.MaximizeBox = False
        Me.Name = "frmMatArtikla"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ARTIKLI"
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
    Public WithEvents _lbl_5 As System.Windows.Forms.Label
    Public WithEvents _lbl_6 As System.Windows.Forms.Label
    Public WithEvents _lbl_7 As System.Windows.Forms.Label
    Public WithEvents _lbl_8 As System.Windows.Forms.Label
    Public WithEvents _lbl_9 As System.Windows.Forms.Label
    Public WithEvents _lbl_10 As System.Windows.Forms.Label
    Public WithEvents T1 As System.Windows.Forms.TextBox
    Public WithEvents T2 As System.Windows.Forms.TextBox
    Public WithEvents T3 As System.Windows.Forms.TextBox
    Public WithEvents T4 As System.Windows.Forms.TextBox
    Public WithEvents T5 As System.Windows.Forms.TextBox
    Public WithEvents T6 As System.Windows.Forms.TextBox
    Public WithEvents T7 As System.Windows.Forms.TextBox
    Public WithEvents T8 As System.Windows.Forms.TextBox
    Public WithEvents T9 As System.Windows.Forms.TextBox
    Public WithEvents T10 As System.Windows.Forms.TextBox
    Public WithEvents T11 As System.Windows.Forms.TextBox
    Public WithEvents cmdStampaj As System.Windows.Forms.Button
    Public WithEvents cmdKraj As System.Windows.Forms.Button
End Class
