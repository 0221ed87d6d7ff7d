<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMagacinsko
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SifarniciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirmeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObjektiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArtikliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KomitentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KontaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VrsteDokumenataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VrstePromenaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OdgovornoLiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaSifarnikaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaFirmiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaObjekataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaArtikalaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaKomitenataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaKontaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaVrstaDokumenataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaVrstaPromenaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IzvestajiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObradaStanjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StanjeMagacinaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LagerListaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LagerListaRegalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarticaMagacinaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarticaRegalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarticaRobeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarticaKomitentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KarticaKontaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreostaliAtestiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IzmenaBazeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrenosSaServeraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrijemniceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtpremniceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OstalePromeneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrebovanjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PredracuniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DokumentiToolStripMenuItem, Me.SifarniciToolStripMenuItem, Me.StampaSifarnikaToolStripMenuItem, Me.IzvestajiToolStripMenuItem, Me.AlatiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'SifarniciToolStripMenuItem
        '
        Me.SifarniciToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirmeToolStripMenuItem, Me.ObjektiToolStripMenuItem, Me.ArtikliToolStripMenuItem, Me.KomitentiToolStripMenuItem, Me.KontaToolStripMenuItem, Me.VrsteDokumenataToolStripMenuItem, Me.VrstePromenaToolStripMenuItem, Me.OdgovornoLiceToolStripMenuItem})
        Me.SifarniciToolStripMenuItem.Name = "SifarniciToolStripMenuItem"
        Me.SifarniciToolStripMenuItem.Text = "Sifarnici"
        '
        'FirmeToolStripMenuItem
        '
        Me.FirmeToolStripMenuItem.Name = "FirmeToolStripMenuItem"
        Me.FirmeToolStripMenuItem.Text = "Firme"
        '
        'ObjektiToolStripMenuItem
        '
        Me.ObjektiToolStripMenuItem.Name = "ObjektiToolStripMenuItem"
        Me.ObjektiToolStripMenuItem.Text = "Objekti / magacini"
        '
        'ArtikliToolStripMenuItem
        '
        Me.ArtikliToolStripMenuItem.Name = "ArtikliToolStripMenuItem"
        Me.ArtikliToolStripMenuItem.Text = "Artikli"
        '
        'KomitentiToolStripMenuItem
        '
        Me.KomitentiToolStripMenuItem.Name = "KomitentiToolStripMenuItem"
        Me.KomitentiToolStripMenuItem.Text = "Komitenti"
        '
        'KontaToolStripMenuItem
        '
        Me.KontaToolStripMenuItem.Name = "KontaToolStripMenuItem"
        Me.KontaToolStripMenuItem.Text = "Konta"
        '
        'VrsteDokumenataToolStripMenuItem
        '
        Me.VrsteDokumenataToolStripMenuItem.Name = "VrsteDokumenataToolStripMenuItem"
        Me.VrsteDokumenataToolStripMenuItem.Text = "Vrste dokumenata"
        '
        'VrstePromenaToolStripMenuItem
        '
        Me.VrstePromenaToolStripMenuItem.Name = "VrstePromenaToolStripMenuItem"
        Me.VrstePromenaToolStripMenuItem.Text = "Vrste promena"
        '
        'OdgovornoLiceToolStripMenuItem
        '
        Me.OdgovornoLiceToolStripMenuItem.Name = "OdgovornoLiceToolStripMenuItem"
        Me.OdgovornoLiceToolStripMenuItem.Text = "Odgovorno lice"
        '
        'StampaSifarnikaToolStripMenuItem
        '
        Me.StampaSifarnikaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StampaFirmiToolStripMenuItem, Me.StampaObjekataToolStripMenuItem, Me.StampaArtikalaToolStripMenuItem, Me.StampaKomitenataToolStripMenuItem, Me.StampaKontaToolStripMenuItem, Me.StampaVrstaDokumenataToolStripMenuItem, Me.StampaVrstaPromenaToolStripMenuItem})
        Me.StampaSifarnikaToolStripMenuItem.Name = "StampaSifarnikaToolStripMenuItem"
        Me.StampaSifarnikaToolStripMenuItem.Text = "Stampa sifarnika"
        '
        'StampaFirmiToolStripMenuItem
        '
        Me.StampaFirmiToolStripMenuItem.Name = "StampaFirmiToolStripMenuItem"
        Me.StampaFirmiToolStripMenuItem.Text = "Firme"
        '
        'StampaObjekataToolStripMenuItem
        '
        Me.StampaObjekataToolStripMenuItem.Name = "StampaObjekataToolStripMenuItem"
        Me.StampaObjekataToolStripMenuItem.Text = "Objekti / magacini"
        '
        'StampaArtikalaToolStripMenuItem
        '
        Me.StampaArtikalaToolStripMenuItem.Name = "StampaArtikalaToolStripMenuItem"
        Me.StampaArtikalaToolStripMenuItem.Text = "Artikli"
        '
        'StampaKomitenataToolStripMenuItem
        '
        Me.StampaKomitenataToolStripMenuItem.Name = "StampaKomitenataToolStripMenuItem"
        Me.StampaKomitenataToolStripMenuItem.Text = "Komitenti"
        '
        'StampaKontaToolStripMenuItem
        '
        Me.StampaKontaToolStripMenuItem.Name = "StampaKontaToolStripMenuItem"
        Me.StampaKontaToolStripMenuItem.Text = "Konta"
        '
        'StampaVrstaDokumenataToolStripMenuItem
        '
        Me.StampaVrstaDokumenataToolStripMenuItem.Name = "StampaVrstaDokumenataToolStripMenuItem"
        Me.StampaVrstaDokumenataToolStripMenuItem.Text = "Vrste dokumenata"
        '
        'StampaVrstaPromenaToolStripMenuItem
        '
        Me.StampaVrstaPromenaToolStripMenuItem.Name = "StampaVrstaPromenaToolStripMenuItem"
        Me.StampaVrstaPromenaToolStripMenuItem.Text = "Vrste promena"
        '
        'IzvestajiToolStripMenuItem
        '
        Me.IzvestajiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ObradaStanjaToolStripMenuItem, Me.StanjeMagacinaToolStripMenuItem, Me.LagerListaToolStripMenuItem, Me.LagerListaRegalToolStripMenuItem, Me.KarticaMagacinaToolStripMenuItem, Me.KarticaRegalToolStripMenuItem, Me.KarticaRobeToolStripMenuItem, Me.KarticaKomitentaToolStripMenuItem, Me.KarticaKontaToolStripMenuItem})
        Me.IzvestajiToolStripMenuItem.Name = "IzvestajiToolStripMenuItem"
        Me.IzvestajiToolStripMenuItem.Text = "Obrada i izvestaji"
        '
        'ObradaStanjaToolStripMenuItem
        '
        Me.ObradaStanjaToolStripMenuItem.Name = "ObradaStanjaToolStripMenuItem"
        Me.ObradaStanjaToolStripMenuItem.Text = "Obrada stanja"
        '
        'StanjeMagacinaToolStripMenuItem
        '
        Me.StanjeMagacinaToolStripMenuItem.Name = "StanjeMagacinaToolStripMenuItem"
        Me.StanjeMagacinaToolStripMenuItem.Text = "Stanje magacina"
        '
        'LagerListaToolStripMenuItem
        '
        Me.LagerListaToolStripMenuItem.Name = "LagerListaToolStripMenuItem"
        Me.LagerListaToolStripMenuItem.Text = "Lager lista"
        '
        'LagerListaRegalToolStripMenuItem
        '
        Me.LagerListaRegalToolStripMenuItem.Name = "LagerListaRegalToolStripMenuItem"
        Me.LagerListaRegalToolStripMenuItem.Text = "Lager lista (druga)"
        '
        'KarticaMagacinaToolStripMenuItem
        '
        Me.KarticaMagacinaToolStripMenuItem.Name = "KarticaMagacinaToolStripMenuItem"
        Me.KarticaMagacinaToolStripMenuItem.Text = "Magacinska kartica"
        '
        'KarticaRegalToolStripMenuItem
        '
        Me.KarticaRegalToolStripMenuItem.Name = "KarticaRegalToolStripMenuItem"
        Me.KarticaRegalToolStripMenuItem.Text = "Magacinska kartica po regalima"
        '
        'KarticaRobeToolStripMenuItem
        '
        Me.KarticaRobeToolStripMenuItem.Name = "KarticaRobeToolStripMenuItem"
        Me.KarticaRobeToolStripMenuItem.Text = "Kartica robe"
        '
        'KarticaKomitentaToolStripMenuItem
        '
        Me.KarticaKomitentaToolStripMenuItem.Name = "KarticaKomitentaToolStripMenuItem"
        Me.KarticaKomitentaToolStripMenuItem.Text = "Analiticka kartica komitenta"
        '
        'KarticaKontaToolStripMenuItem
        '
        Me.KarticaKontaToolStripMenuItem.Name = "KarticaKontaToolStripMenuItem"
        Me.KarticaKontaToolStripMenuItem.Text = "Kartica konta"
        '
        'AlatiToolStripMenuItem
        '
        Me.AlatiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreostaliAtestiToolStripMenuItem, Me.IzmenaBazeToolStripMenuItem, Me.PrenosSaServeraToolStripMenuItem})
        Me.AlatiToolStripMenuItem.Name = "AlatiToolStripMenuItem"
        Me.AlatiToolStripMenuItem.Text = "Alati"
        '
        'PreostaliAtestiToolStripMenuItem
        '
        Me.PreostaliAtestiToolStripMenuItem.Name = "PreostaliAtestiToolStripMenuItem"
        Me.PreostaliAtestiToolStripMenuItem.Text = "Preostali atesti"
        '
        'IzmenaBazeToolStripMenuItem
        '
        Me.IzmenaBazeToolStripMenuItem.Name = "IzmenaBazeToolStripMenuItem"
        Me.IzmenaBazeToolStripMenuItem.Text = "Odrzavanje baze"
        '
        'PrenosSaServeraToolStripMenuItem
        '
        Me.PrenosSaServeraToolStripMenuItem.Name = "PrenosSaServeraToolStripMenuItem"
        Me.PrenosSaServeraToolStripMenuItem.Text = "Prenos sa servera"
        '
        'DokumentiToolStripMenuItem
        '
        Me.DokumentiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrijemniceToolStripMenuItem, Me.OtpremniceToolStripMenuItem, Me.OstalePromeneToolStripMenuItem, Me.TrebovanjaToolStripMenuItem, Me.PopisToolStripMenuItem, Me.PredracuniToolStripMenuItem})
        Me.DokumentiToolStripMenuItem.Name = "DokumentiToolStripMenuItem"
        Me.DokumentiToolStripMenuItem.Text = "Dokumenti"
        '
        'PrijemniceToolStripMenuItem
        '
        Me.PrijemniceToolStripMenuItem.Name = "PrijemniceToolStripMenuItem"
        Me.PrijemniceToolStripMenuItem.Text = "Prijemnice"
        '
        'OtpremniceToolStripMenuItem
        '
        Me.OtpremniceToolStripMenuItem.Name = "OtpremniceToolStripMenuItem"
        Me.OtpremniceToolStripMenuItem.Text = "Otpremnice"
        '
        'OstalePromeneToolStripMenuItem
        '
        Me.OstalePromeneToolStripMenuItem.Name = "OstalePromeneToolStripMenuItem"
        Me.OstalePromeneToolStripMenuItem.Text = "Ostale promene"
        '
        'TrebovanjaToolStripMenuItem
        '
        Me.TrebovanjaToolStripMenuItem.Name = "TrebovanjaToolStripMenuItem"
        Me.TrebovanjaToolStripMenuItem.Text = "Trebovanja"
        '
        'PopisToolStripMenuItem
        '
        Me.PopisToolStripMenuItem.Name = "PopisToolStripMenuItem"
        Me.PopisToolStripMenuItem.Text = "Popis"
        '
        'PredracuniToolStripMenuItem
        '
        Me.PredracuniToolStripMenuItem.Name = "PredracuniToolStripMenuItem"
        Me.PredracuniToolStripMenuItem.Text = "Predracuni"
        '
        'frmMagacinsko
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMagacinsko"
        Me.Text = "MAGACINSKO"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SifarniciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirmeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjektiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArtikliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KomitentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KontaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VrsteDokumenataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VrstePromenaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OdgovornoLiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaSifarnikaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaFirmiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaObjekataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaArtikalaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaKomitenataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaKontaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaVrstaDokumenataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaVrstaPromenaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IzvestajiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObradaStanjaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StanjeMagacinaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LagerListaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LagerListaRegalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KarticaMagacinaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KarticaRegalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KarticaRobeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KarticaKomitentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KarticaKontaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreostaliAtestiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IzmenaBazeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrenosSaServeraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrijemniceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtpremniceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OstalePromeneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrebovanjaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PopisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PredracuniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
