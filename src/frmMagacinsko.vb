''' <summary>
''' Main menu window. After a login dialog, every menu item opens another window as a modal dialog.
''' Before opening, several handlers set shared values that the target window reads: vTabelaP for
''' the table, TipKL or TipK for the layout, and NazivForme and NasForm for the document list. Each
''' of these values must therefore be assigned before the ShowDialog call that follows it. Because
''' every child window is modal, a handler resumes only after its child closes.
''' </summary>
Public Class frmMagacinsko

    ''' <summary>
    ''' Shown runs after the window first appears, so the login dialog sits over the visible menu.
    ''' After the dialog returns, any Prijava value other than 1, including a cancelled login,
    ''' closes this form.
    ''' </summary>
    Private Sub frmMagacinsko_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        frmPrijava.ShowDialog()
        If Prijava <> 1 Then Me.Close()
    End Sub

    Private Sub FirmeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirmeToolStripMenuItem.Click
        frmMatFirma.ShowDialog()
    End Sub

    Private Sub ObjektiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ObjektiToolStripMenuItem.Click
        frmMatRac.ShowDialog()
    End Sub

    Private Sub ArtikliToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArtikliToolStripMenuItem.Click
        frmMatArtikla.ShowDialog()
    End Sub

    Private Sub KomitentiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KomitentiToolStripMenuItem.Click
        frmMatKomitent.ShowDialog()
    End Sub

    Private Sub KontaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KontaToolStripMenuItem.Click
        frmMatKonto.ShowDialog()
    End Sub

    Private Sub VrsteDokumenataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VrsteDokumenataToolStripMenuItem.Click
        frmMatVd.ShowDialog()
    End Sub

    Private Sub VrstePromenaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VrstePromenaToolStripMenuItem.Click
        frmMatVp.ShowDialog()
    End Sub

    Private Sub OdgovornoLiceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OdgovornoLiceToolStripMenuItem.Click
        frmMatOgovornoLice.ShowDialog()
    End Sub

    Private Sub StampaFirmiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StampaFirmiToolStripMenuItem.Click
        frmMatFirmaSif.ShowDialog()
    End Sub

    Private Sub StampaArtikalaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StampaArtikalaToolStripMenuItem.Click
        frmMatArtiklaSif.ShowDialog()
    End Sub

    Private Sub StampaKomitenataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StampaKomitenataToolStripMenuItem.Click
        frmMatKomitentSif.ShowDialog()
    End Sub

    ''' <summary>The lists that frmMatSif prints, chosen by vTabelaP.</summary>
    Private Sub StampaSifarnika_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StampaObjekataToolStripMenuItem.Click, StampaKontaToolStripMenuItem.Click, StampaVrstaDokumenataToolStripMenuItem.Click, StampaVrstaPromenaToolStripMenuItem.Click
        ' Each If compares sender by reference, so one handler serves four items. frmMatSif then
        ' prints whichever table vTabelaP names, for example MatKonto after the Konta item.
        If sender Is StampaObjekataToolStripMenuItem Then vTabelaP = "MatRac"
        If sender Is StampaKontaToolStripMenuItem Then vTabelaP = "MatKonto"
        If sender Is StampaVrstaDokumenataToolStripMenuItem Then vTabelaP = "MatVd"
        If sender Is StampaVrstaPromenaToolStripMenuItem Then vTabelaP = "MatVp"
        frmMatSif.ShowDialog()
    End Sub

    Private Sub ObradaStanjaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ObradaStanjaToolStripMenuItem.Click
        frmMagObrada.ShowDialog()
    End Sub

    Private Sub StanjeMagacinaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StanjeMagacinaToolStripMenuItem.Click
        frmMagStanjeSif.ShowDialog()
    End Sub

    ''' <summary>frmMagLagerL and frmMagKartica show one of their two layouts by TipKL.</summary>
    Private Sub LagerLista_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LagerListaToolStripMenuItem.Click, LagerListaRegalToolStripMenuItem.Click
        ' TipKL is 1 for the plain lager list item and 2 for the Regal item; any other sender
        ' wired to this handler would also get 2.
        TipKL = If(sender Is LagerListaToolStripMenuItem, 1, 2)
        frmMagLagerL.ShowDialog()
    End Sub

    Private Sub KarticaMagacina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KarticaMagacinaToolStripMenuItem.Click, KarticaRegalToolStripMenuItem.Click
        ' Same choice as the lager list: 1 for the warehouse card and 2 for the Regal card.
        TipKL = If(sender Is KarticaMagacinaToolStripMenuItem, 1, 2)
        frmMagKartica.ShowDialog()
    End Sub

    Private Sub KarticaRobeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KarticaRobeToolStripMenuItem.Click
        frmRobKarticaSif.ShowDialog()
    End Sub

    Private Sub KarticaKomitentaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KarticaKomitentaToolStripMenuItem.Click
        ' Dokumenti_Click also sets TipK, to 0 or 6, so it is set to 1 here each time before
        ' frmFAKartica opens.
        TipK = 1
        frmFAKartica.ShowDialog()
    End Sub

    Private Sub KarticaKontaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KarticaKontaToolStripMenuItem.Click
        frmGridKartica.ShowDialog()
    End Sub

    Private Sub PreostaliAtestiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreostaliAtestiToolStripMenuItem.Click
        frmMagPreostaliAtesti.ShowDialog()
    End Sub

    Private Sub IzmenaBazeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IzmenaBazeToolStripMenuItem.Click
        frmIzmenaBaze.ShowDialog()
    End Sub

    Private Sub PrenosSaServeraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrenosSaServeraToolStripMenuItem.Click
        frmMagPrenosSaServera1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each document kind opens its list, frmGridDok, which reads which editor (NazivForme.Name),
    ''' its table (vTabelaP), its list layout (TipK) and its title (NasForm).
    ''' </summary>
    Private Sub Dokumenti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrijemniceToolStripMenuItem.Click, OtpremniceToolStripMenuItem.Click, OstalePromeneToolStripMenuItem.Click, TrebovanjaToolStripMenuItem.Click, PopisToolStripMenuItem.Click, PredracuniToolStripMenuItem.Click
        ' NazivForme gets a new Form that is never shown and only carries a Name. The editor
        ' opened later replaces it, as frmMagTre does in Activated by setting NazivForme to
        ' itself.
        NazivForme = New Form
        ' TipK is reset first so that a 6 left from Trebovanja or Popis, or the 1 from the
        ' customer card, does not carry into the other document kinds.
        TipK = 0
        If sender Is PrijemniceToolStripMenuItem Then NazivForme.Name = "frmMagPri" : vTabelaP = "MagPri"
        If sender Is OtpremniceToolStripMenuItem Then NazivForme.Name = "frmMagOtp" : vTabelaP = "MagOtp"
        If sender Is OstalePromeneToolStripMenuItem Then NazivForme.Name = "frmMagOst" : vTabelaP = "MagOst"
        ' Only Trebovanja and Popis use list layout 6; the other four kinds keep 0.
        If sender Is TrebovanjaToolStripMenuItem Then NazivForme.Name = "frmMagTre" : vTabelaP = "MagTre" : TipK = 6
        If sender Is PopisToolStripMenuItem Then NazivForme.Name = "frmRobPopis" : vTabelaP = "RobPopis" : TipK = 6
        If sender Is PredracuniToolStripMenuItem Then NazivForme.Name = "frmRobPredRac" : vTabelaP = "RobPredRac"
        ' The title is the clicked item's own menu text, so renaming the menu item also changes
        ' the list's title.
        NasForm = CType(sender, ToolStripMenuItem).Text
        frmGridDok.ShowDialog()
    End Sub

End Class
