<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGridKartica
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGridKartica))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Vd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nalog = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumNal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Opis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Duguje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Potrazuje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TDug = New System.Windows.Forms.TextBox()
        Me.TPot = New System.Windows.Forms.TextBox()
        Me.TSal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.T1 = New System.Windows.Forms.TextBox()
        Me.T2 = New System.Windows.Forms.TextBox()
        Me.T3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Vd, Me.Nalog, Me.DatumNal, Me.Opis, Me.Duguje, Me.Potrazuje})
        Me.DataGridView1.Location = New System.Drawing.Point(-3, -1)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(706, 417)
        Me.DataGridView1.TabIndex = 0
        '
        'Vd
        '
        Me.Vd.DataPropertyName = "Vd"
        Me.Vd.HeaderText = "Vd"
        Me.Vd.MaxInputLength = 90
        Me.Vd.Name = "Vd"
        Me.Vd.Width = 30
        '
        'Nalog
        '
        Me.Nalog.DataPropertyName = "Nalog"
        Me.Nalog.HeaderText = "Nalog"
        Me.Nalog.Name = "Nalog"
        Me.Nalog.Width = 40
        '
        'DatumNal
        '
        Me.DatumNal.DataPropertyName = "DatumNal"
        DataGridViewCellStyle2.Format = "dd/MM/yy"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DatumNal.DefaultCellStyle = DataGridViewCellStyle2
        Me.DatumNal.HeaderText = "DatumNal"
        Me.DatumNal.Name = "DatumNal"
        Me.DatumNal.Width = 70
        '
        'Opis
        '
        Me.Opis.DataPropertyName = "Opis"
        Me.Opis.HeaderText = "Opis"
        Me.Opis.Name = "Opis"
        Me.Opis.Width = 200
        '
        'Duguje
        '
        Me.Duguje.DataPropertyName = "Dug"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Duguje.DefaultCellStyle = DataGridViewCellStyle3
        Me.Duguje.HeaderText = "Duguje"
        Me.Duguje.Name = "Duguje"
        Me.Duguje.Width = 150
        '
        'Potrazuje
        '
        Me.Potrazuje.DataPropertyName = "Pot"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Potrazuje.DefaultCellStyle = DataGridViewCellStyle4
        Me.Potrazuje.HeaderText = "Potrazuje"
        Me.Potrazuje.Name = "Potrazuje"
        Me.Potrazuje.Width = 150
        '
        'TDug
        '
        Me.TDug.Location = New System.Drawing.Point(378, 421)
        Me.TDug.Name = "TDug"
        Me.TDug.Size = New System.Drawing.Size(152, 20)
        Me.TDug.TabIndex = 1
        Me.TDug.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TPot
        '
        Me.TPot.Location = New System.Drawing.Point(529, 421)
        Me.TPot.Name = "TPot"
        Me.TPot.Size = New System.Drawing.Size(152, 20)
        Me.TPot.TabIndex = 2
        Me.TPot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TSal
        '
        Me.TSal.Location = New System.Drawing.Point(451, 445)
        Me.TSal.Name = "TSal"
        Me.TSal.Size = New System.Drawing.Size(154, 20)
        Me.TSal.TabIndex = 3
        Me.TSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(405, 448)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Saldo :"
        '
        'T1
        '
        Me.T1.Location = New System.Drawing.Point(12, 438)
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(81, 20)
        Me.T1.TabIndex = 5
        '
        'T2
        '
        Me.T2.Location = New System.Drawing.Point(99, 438)
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(40, 20)
        Me.T2.TabIndex = 6
        '
        'T3
        '
        Me.T3.Location = New System.Drawing.Point(157, 438)
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(81, 20)
        Me.T3.TabIndex = 7
        Me.T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 419)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 11)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Konto                       PK                       Sifra"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(244, 421)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(63, 38)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Ponovi"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(311, 421)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(63, 38)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Kraj"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmGridKartica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 469)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TSal)
        Me.Controls.Add(Me.TPot)
        Me.Controls.Add(Me.TDug)
        Me.Controls.Add(Me.DataGridView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmGridKartica"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " KARTICA"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Vd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nalog As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatumNal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Opis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Duguje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Potrazuje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TDug As System.Windows.Forms.TextBox
    Friend WithEvents TPot As System.Windows.Forms.TextBox
    Friend WithEvents TSal As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents T1 As System.Windows.Forms.TextBox
    Friend WithEvents T2 As System.Windows.Forms.TextBox
    Friend WithEvents T3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
