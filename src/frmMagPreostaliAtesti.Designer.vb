<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMagPreostaliAtesti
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.cmdPrikazi = New System.Windows.Forms.Button()
        Me.Skloni = New System.Windows.Forms.Button()
        Me.cmdSkloniStanje = New System.Windows.Forms.Button()
        Me.cmdKraj = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(986, 496)
        Me.DataGridView1.TabIndex = 0
        '
        'cmdPrikazi
        '
        Me.cmdPrikazi.Location = New System.Drawing.Point(491, 502)
        Me.cmdPrikazi.Name = "cmdPrikazi"
        Me.cmdPrikazi.Size = New System.Drawing.Size(75, 50)
        Me.cmdPrikazi.TabIndex = 1
        Me.cmdPrikazi.Text = "Prikazi"
        Me.cmdPrikazi.UseVisualStyleBackColor = True
        '
        'Skloni
        '
        Me.Skloni.Location = New System.Drawing.Point(572, 502)
        Me.Skloni.Name = "Skloni"
        Me.Skloni.Size = New System.Drawing.Size(75, 50)
        Me.Skloni.TabIndex = 2
        Me.Skloni.Text = "Skloni selektovane ateste"
        Me.Skloni.UseVisualStyleBackColor = True
        '
        'cmdSkloniStanje
        '
        Me.cmdSkloniStanje.Location = New System.Drawing.Point(653, 502)
        Me.cmdSkloniStanje.Name = "cmdSkloniStanje"
        Me.cmdSkloniStanje.Size = New System.Drawing.Size(75, 50)
        Me.cmdSkloniStanje.TabIndex = 3
        Me.cmdSkloniStanje.Text = "Skloni + - stanje"
        Me.cmdSkloniStanje.UseVisualStyleBackColor = True
        '
        'cmdKraj
        '
        Me.cmdKraj.Image = My.Resources.Resources.Bitmap5
        Me.cmdKraj.Location = New System.Drawing.Point(768, 502)
        Me.cmdKraj.Name = "cmdKraj"
        Me.cmdKraj.Size = New System.Drawing.Size(75, 50)
        Me.cmdKraj.TabIndex = 4
        Me.cmdKraj.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 521)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Stanje + -"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(114, 514)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(51, 20)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = "1"
        '
        'frmMagPreostaliAtesti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(986, 559)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdKraj)
        Me.Controls.Add(Me.cmdSkloniStanje)
        Me.Controls.Add(Me.Skloni)
        Me.Controls.Add(Me.cmdPrikazi)
        Me.Controls.Add(Me.DataGridView1)
        Me.MaximizeBox = False
        Me.Name = "frmMagPreostaliAtesti"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PREOSTALI ATESTI"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmdPrikazi As System.Windows.Forms.Button
    Friend WithEvents Skloni As System.Windows.Forms.Button
    Friend WithEvents cmdSkloniStanje As System.Windows.Forms.Button
    Friend WithEvents cmdKraj As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
