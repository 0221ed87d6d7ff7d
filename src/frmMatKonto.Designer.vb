Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMatKonto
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMatKonto))
        Me.lblHELP = New System.Windows.Forms.Label
        Me._lbl_0 = New System.Windows.Forms.Label
        Me._lbl_1 = New System.Windows.Forms.Label
        Me._lbl_2 = New System.Windows.Forms.Label
        Me._lbl_3 = New System.Windows.Forms.Label
        Me._lbl_15 = New System.Windows.Forms.Label
        Me._lbl_14 = New System.Windows.Forms.Label
        Me._lbl_13 = New System.Windows.Forms.Label
        Me._lbl_12 = New System.Windows.Forms.Label
        Me._lbl_11 = New System.Windows.Forms.Label
        Me._lbl_10 = New System.Windows.Forms.Label
        Me._lbl_9 = New System.Windows.Forms.Label
        Me._lbl_8 = New System.Windows.Forms.Label
        Me._lbl_7 = New System.Windows.Forms.Label
        Me._lbl_6 = New System.Windows.Forms.Label
        Me._lbl_5 = New System.Windows.Forms.Label
        Me._lbl_4 = New System.Windows.Forms.Label
        Me.T1 = New System.Windows.Forms.ComboBox
        Me.T2 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.T3 = New System.Windows.Forms.ComboBox
        Me.T4 = New System.Windows.Forms.ComboBox
        Me.T5 = New System.Windows.Forms.ComboBox
        Me.T6 = New System.Windows.Forms.ComboBox
        Me.T7 = New System.Windows.Forms.ComboBox
        Me.T8 = New System.Windows.Forms.ComboBox
        Me.T9 = New System.Windows.Forms.ComboBox
        Me.T10 = New System.Windows.Forms.ComboBox
        Me.T11 = New System.Windows.Forms.ComboBox
        Me.T12 = New System.Windows.Forms.ComboBox
        Me.T13 = New System.Windows.Forms.ComboBox
        Me.T14 = New System.Windows.Forms.ComboBox
        Me.T15 = New System.Windows.Forms.ComboBox
        Me.T17 = New System.Windows.Forms.ComboBox
        Me.T16 = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmdStampaj = New System.Windows.Forms.Button
        Me.cmdKraj = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblHELP
        '
        Me.lblHELP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblHELP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHELP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHELP.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblHELP.Location = New System.Drawing.Point(23, 269)
        Me.lblHELP.Name = "lblHELP"
        Me.lblHELP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHELP.Size = New System.Drawing.Size(467, 35)
        Me.lblHELP.TabIndex = 67
        Me.lblHELP.Text = "ENTER=napred   ESC=nazad   F2=nalazenje   F11=brisanje   F12=kraj rada"
        Me.lblHELP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lbl_0
        '
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(23, 15)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(105, 21)
        Me._lbl_0.TabIndex = 66
        Me._lbl_0.Text = "SIFRA KONTA"
        '
        '_lbl_1
        '
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(24, 36)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(105, 21)
        Me._lbl_1.TabIndex = 65
        Me._lbl_1.Text = "NAZIV"
        '
        '_lbl_2
        '
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_2.Location = New System.Drawing.Point(23, 86)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(105, 21)
        Me._lbl_2.TabIndex = 64
        Me._lbl_2.Text = "ANALITIKA KONTA"
        '
        '_lbl_3
        '
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(23, 107)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(105, 21)
        Me._lbl_3.TabIndex = 63
        Me._lbl_3.Text = "ISPRAVKA KONTA"
        '
        '_lbl_15
        '
        Me._lbl_15.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_15.Location = New System.Drawing.Point(389, 233)
        Me._lbl_15.Name = "_lbl_15"
        Me._lbl_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_15.Size = New System.Drawing.Size(105, 21)
        Me._lbl_15.TabIndex = 62
        Me._lbl_15.Text = "REZERVA 2"
        '
        '_lbl_14
        '
        Me._lbl_14.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_14.Location = New System.Drawing.Point(389, 212)
        Me._lbl_14.Name = "_lbl_14"
        Me._lbl_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_14.Size = New System.Drawing.Size(105, 21)
        Me._lbl_14.TabIndex = 61
        Me._lbl_14.Text = "REZERVA 1"
        '
        '_lbl_13
        '
        Me._lbl_13.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_13.Location = New System.Drawing.Point(389, 170)
        Me._lbl_13.Name = "_lbl_13"
        Me._lbl_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_13.Size = New System.Drawing.Size(105, 21)
        Me._lbl_13.TabIndex = 60
        Me._lbl_13.Text = "MESTO TROSKOVA"
        '
        '_lbl_12
        '
        Me._lbl_12.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_12.Location = New System.Drawing.Point(389, 149)
        Me._lbl_12.Name = "_lbl_12"
        Me._lbl_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_12.Size = New System.Drawing.Size(105, 21)
        Me._lbl_12.TabIndex = 59
        Me._lbl_12.Text = "NIVO ZATVARANJA"
        '
        '_lbl_11
        '
        Me._lbl_11.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_11.Location = New System.Drawing.Point(389, 128)
        Me._lbl_11.Name = "_lbl_11"
        Me._lbl_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_11.Size = New System.Drawing.Size(105, 21)
        Me._lbl_11.TabIndex = 58
        Me._lbl_11.Text = "BROJ DOKUMENTA"
        '
        '_lbl_10
        '
        Me._lbl_10.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_10.Location = New System.Drawing.Point(390, 107)
        Me._lbl_10.Name = "_lbl_10"
        Me._lbl_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_10.Size = New System.Drawing.Size(105, 21)
        Me._lbl_10.TabIndex = 57
        Me._lbl_10.Text = "SALDO NEGATIVAN"
        '
        '_lbl_9
        '
        Me._lbl_9.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_9.Location = New System.Drawing.Point(389, 86)
        Me._lbl_9.Name = "_lbl_9"
        Me._lbl_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_9.Size = New System.Drawing.Size(105, 21)
        Me._lbl_9.TabIndex = 56
        Me._lbl_9.Text = "RACUNANJE"
        '
        '_lbl_8
        '
        Me._lbl_8.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_8.Location = New System.Drawing.Point(23, 212)
        Me._lbl_8.Name = "_lbl_8"
        Me._lbl_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_8.Size = New System.Drawing.Size(105, 21)
        Me._lbl_8.TabIndex = 55
        Me._lbl_8.Text = "VRSTA KONTA D/D"
        '
        '_lbl_7
        '
        Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_7.Location = New System.Drawing.Point(23, 191)
        Me._lbl_7.Name = "_lbl_7"
        Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_7.Size = New System.Drawing.Size(105, 21)
        Me._lbl_7.TabIndex = 54
        Me._lbl_7.Text = "VRSTA KONTA D/P"
        '
        '_lbl_6
        '
        Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_6.Location = New System.Drawing.Point(24, 170)
        Me._lbl_6.Name = "_lbl_6"
        Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_6.Size = New System.Drawing.Size(105, 21)
        Me._lbl_6.TabIndex = 53
        Me._lbl_6.Text = "POCETNO STANJE1"
        '
        '_lbl_5
        '
        Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_5.Location = New System.Drawing.Point(23, 149)
        Me._lbl_5.Name = "_lbl_5"
        Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_5.Size = New System.Drawing.Size(105, 21)
        Me._lbl_5.TabIndex = 52
        Me._lbl_5.Text = "POCETNO STANJE"
        '
        '_lbl_4
        '
        Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_4.Location = New System.Drawing.Point(23, 128)
        Me._lbl_4.Name = "_lbl_4"
        Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_4.Size = New System.Drawing.Size(105, 21)
        Me._lbl_4.TabIndex = 51
        Me._lbl_4.Text = "BILANSNI"
        '
        'T1
        '
        Me.T1.FormattingEnabled = True
        Me.T1.Location = New System.Drawing.Point(134, 12)
        Me.T1.MaxLength = 10
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(121, 21)
        Me.T1.TabIndex = 0
        '
        'T2
        '
        Me.T2.Enabled = False
        Me.T2.FormattingEnabled = True
        Me.T2.Location = New System.Drawing.Point(26, 56)
        Me.T2.MaxLength = 70
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(626, 21)
        Me.T2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(389, 191)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 21)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "VRSTA KONTA"
        '
        'T3
        '
        Me.T3.BackColor = System.Drawing.SystemColors.Window
        Me.T3.Enabled = False
        Me.T3.FormattingEnabled = True
        Me.T3.Items.AddRange(New Object() {"0-Obican", "1-Analiticki"})
        Me.T3.Location = New System.Drawing.Point(134, 83)
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(153, 21)
        Me.T3.TabIndex = 2
        '
        'T4
        '
        Me.T4.BackColor = System.Drawing.SystemColors.Window
        Me.T4.Enabled = False
        Me.T4.FormattingEnabled = True
        Me.T4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.T4.Items.AddRange(New Object() {"0-Ne", "1-Da"})
        Me.T4.Location = New System.Drawing.Point(134, 104)
        Me.T4.Name = "T4"
        Me.T4.Size = New System.Drawing.Size(153, 21)
        Me.T4.TabIndex = 3
        '
        'T5
        '
        Me.T5.Enabled = False
        Me.T5.FormattingEnabled = True
        Me.T5.Items.AddRange(New Object() {"0-Bilansni", "1-Varijabilni"})
        Me.T5.Location = New System.Drawing.Point(134, 125)
        Me.T5.Name = "T5"
        Me.T5.Size = New System.Drawing.Size(153, 21)
        Me.T5.TabIndex = 4
        '
        'T6
        '
        Me.T6.Enabled = False
        Me.T6.FormattingEnabled = True
        Me.T6.Items.AddRange(New Object() {"0-Sme", "1-Ne sme"})
        Me.T6.Location = New System.Drawing.Point(134, 146)
        Me.T6.Name = "T6"
        Me.T6.Size = New System.Drawing.Size(153, 21)
        Me.T6.TabIndex = 5
        '
        'T7
        '
        Me.T7.Enabled = False
        Me.T7.FormattingEnabled = True
        Me.T7.Items.AddRange(New Object() {"0 - Nivo konta", "1 - Nivo otvorenih stavki"})
        Me.T7.Location = New System.Drawing.Point(134, 167)
        Me.T7.Name = "T7"
        Me.T7.Size = New System.Drawing.Size(153, 21)
        Me.T7.TabIndex = 6
        '
        'T8
        '
        Me.T8.Enabled = False
        Me.T8.FormattingEnabled = True
        Me.T8.Items.AddRange(New Object() {"0 - Dugovni i potrazni", "1 - Dugovni", "2 - Potrazni"})
        Me.T8.Location = New System.Drawing.Point(134, 188)
        Me.T8.Name = "T8"
        Me.T8.Size = New System.Drawing.Size(153, 21)
        Me.T8.TabIndex = 7
        '
        'T9
        '
        Me.T9.Enabled = False
        Me.T9.FormattingEnabled = True
        Me.T9.Items.AddRange(New Object() {"0 - Dinarski", "1 - Devizni"})
        Me.T9.Location = New System.Drawing.Point(134, 209)
        Me.T9.Name = "T9"
        Me.T9.Size = New System.Drawing.Size(153, 21)
        Me.T9.TabIndex = 8
        '
        'T10
        '
        Me.T10.Enabled = False
        Me.T10.FormattingEnabled = True
        Me.T10.Items.AddRange(New Object() {"0 - Duguje-Potrazuje", "1 - Potrazuje-Duguje"})
        Me.T10.Location = New System.Drawing.Point(500, 83)
        Me.T10.Name = "T10"
        Me.T10.Size = New System.Drawing.Size(153, 21)
        Me.T10.TabIndex = 9
        '
        'T11
        '
        Me.T11.Enabled = False
        Me.T11.FormattingEnabled = True
        Me.T11.Items.AddRange(New Object() {"0 - Sme", "1 - Ne sme"})
        Me.T11.Location = New System.Drawing.Point(500, 104)
        Me.T11.Name = "T11"
        Me.T11.Size = New System.Drawing.Size(153, 21)
        Me.T11.TabIndex = 10
        '
        'T12
        '
        Me.T12.Enabled = False
        Me.T12.FormattingEnabled = True
        Me.T12.Items.AddRange(New Object() {"0 - Da", "1 - Ne"})
        Me.T12.Location = New System.Drawing.Point(500, 125)
        Me.T12.Name = "T12"
        Me.T12.Size = New System.Drawing.Size(153, 21)
        Me.T12.TabIndex = 11
        '
        'T13
        '
        Me.T13.Enabled = False
        Me.T13.FormattingEnabled = True
        Me.T13.Items.AddRange(New Object() {"0 - Konto, opis", "1 - Konto, analitika, opis"})
        Me.T13.Location = New System.Drawing.Point(500, 146)
        Me.T13.Name = "T13"
        Me.T13.Size = New System.Drawing.Size(153, 21)
        Me.T13.TabIndex = 12
        '
        'T14
        '
        Me.T14.Enabled = False
        Me.T14.FormattingEnabled = True
        Me.T14.Items.AddRange(New Object() {"0 - Ne prati se", "1 - Prati se"})
        Me.T14.Location = New System.Drawing.Point(500, 167)
        Me.T14.Name = "T14"
        Me.T14.Size = New System.Drawing.Size(153, 21)
        Me.T14.TabIndex = 13
        '
        'T15
        '
        Me.T15.Enabled = False
        Me.T15.FormattingEnabled = True
        Me.T15.Location = New System.Drawing.Point(500, 188)
        Me.T15.Name = "T15"
        Me.T15.Size = New System.Drawing.Size(153, 21)
        Me.T15.TabIndex = 14
        '
        'T17
        '
        Me.T17.Enabled = False
        Me.T17.FormattingEnabled = True
        Me.T17.Location = New System.Drawing.Point(500, 230)
        Me.T17.MaxLength = 20
        Me.T17.Name = "T17"
        Me.T17.Size = New System.Drawing.Size(153, 21)
        Me.T17.TabIndex = 16
        '
        'T16
        '
        Me.T16.Enabled = False
        Me.T16.FormattingEnabled = True
        Me.T16.Location = New System.Drawing.Point(500, 209)
        Me.T16.Name = "T16"
        Me.T16.Size = New System.Drawing.Size(153, 21)
        Me.T16.TabIndex = 15
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label26.Location = New System.Drawing.Point(243, 1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(14, 10)
        Me.Label26.TabIndex = 541
        Me.Label26.Text = "F2"
        '
        'cmdStampaj
        '
        Me.cmdStampaj.BackColor = System.Drawing.Color.White
        Me.cmdStampaj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdStampaj.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStampaj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStampaj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStampaj.Location = New System.Drawing.Point(499, 269)
        Me.cmdStampaj.Name = "cmdStampaj"
        Me.cmdStampaj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStampaj.Size = New System.Drawing.Size(73, 35)
        Me.cmdStampaj.TabIndex = 545
        Me.cmdStampaj.Text = "Stampaj"
        Me.cmdStampaj.UseVisualStyleBackColor = False
        '
        'cmdKraj
        '
        Me.cmdKraj.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKraj.BackgroundImage = My.Resources.Resources.Bitmap5
        Me.cmdKraj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdKraj.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKraj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKraj.Location = New System.Drawing.Point(580, 269)
        Me.cmdKraj.Name = "cmdKraj"
        Me.cmdKraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKraj.Size = New System.Drawing.Size(73, 35)
        Me.cmdKraj.TabIndex = 544
        Me.cmdKraj.UseVisualStyleBackColor = False
        '
        'frmMatKonto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(676, 316)
        Me.Controls.Add(Me.cmdStampaj)
        Me.Controls.Add(Me.cmdKraj)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.T17)
        Me.Controls.Add(Me.T16)
        Me.Controls.Add(Me.T15)
        Me.Controls.Add(Me.T14)
        Me.Controls.Add(Me.T13)
        Me.Controls.Add(Me.T12)
        Me.Controls.Add(Me.T11)
        Me.Controls.Add(Me.T10)
        Me.Controls.Add(Me.T9)
        Me.Controls.Add(Me.T8)
        Me.Controls.Add(Me.T7)
        Me.Controls.Add(Me.T6)
        Me.Controls.Add(Me.T5)
        Me.Controls.Add(Me.T4)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.lblHELP)
        Me.Controls.Add(Me._lbl_0)
        Me.Controls.Add(Me._lbl_1)
        Me.Controls.Add(Me._lbl_2)
        Me.Controls.Add(Me._lbl_3)
        Me.Controls.Add(Me._lbl_15)
        Me.Controls.Add(Me._lbl_14)
        Me.Controls.Add(Me._lbl_13)
        Me.Controls.Add(Me._lbl_12)
        Me.Controls.Add(Me._lbl_11)
        Me.Controls.Add(Me._lbl_10)
        Me.Controls.Add(Me._lbl_9)
        Me.Controls.Add(Me._lbl_8)
        Me.Controls.Add(Me._lbl_7)
        Me.Controls.Add(Me._lbl_6)
        Me.Controls.Add(Me._lbl_5)
        Me.Controls.Add(Me._lbl_4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMatKonto"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "KONTO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblHELP As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents _lbl_3 As System.Windows.Forms.Label
    Public WithEvents _lbl_15 As System.Windows.Forms.Label
    Public WithEvents _lbl_14 As System.Windows.Forms.Label
    Public WithEvents _lbl_13 As System.Windows.Forms.Label
    Public WithEvents _lbl_12 As System.Windows.Forms.Label
    Public WithEvents _lbl_11 As System.Windows.Forms.Label
    Public WithEvents _lbl_10 As System.Windows.Forms.Label
    Public WithEvents _lbl_9 As System.Windows.Forms.Label
    Public WithEvents _lbl_8 As System.Windows.Forms.Label
    Public WithEvents _lbl_7 As System.Windows.Forms.Label
    Public WithEvents _lbl_6 As System.Windows.Forms.Label
    Public WithEvents _lbl_5 As System.Windows.Forms.Label
    Public WithEvents _lbl_4 As System.Windows.Forms.Label
    Friend WithEvents T1 As System.Windows.Forms.ComboBox
    Friend WithEvents T2 As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents T3 As System.Windows.Forms.ComboBox
    Friend WithEvents T4 As System.Windows.Forms.ComboBox
    Friend WithEvents T5 As System.Windows.Forms.ComboBox
    Friend WithEvents T6 As System.Windows.Forms.ComboBox
    Friend WithEvents T7 As System.Windows.Forms.ComboBox
    Friend WithEvents T8 As System.Windows.Forms.ComboBox
    Friend WithEvents T9 As System.Windows.Forms.ComboBox
    Friend WithEvents T10 As System.Windows.Forms.ComboBox
    Friend WithEvents T11 As System.Windows.Forms.ComboBox
    Friend WithEvents T12 As System.Windows.Forms.ComboBox
    Friend WithEvents T13 As System.Windows.Forms.ComboBox
    Friend WithEvents T14 As System.Windows.Forms.ComboBox
    Friend WithEvents T15 As System.Windows.Forms.ComboBox
    Friend WithEvents T17 As System.Windows.Forms.ComboBox
    Friend WithEvents T16 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents cmdStampaj As System.Windows.Forms.Button
    Public WithEvents cmdKraj As System.Windows.Forms.Button
End Class
