Partial Public Class frmMagOtp
    Inherits System.Windows.Forms.Form

    Private Sub frmMagOtp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vintIndexTB = Me.T1
        Me.T0.Text = vlngSIFRA_FIRME
        Me.lb0.Text = vstrIME_FIRME
        Me.T1.Text = Magacin
        ' BOJA keeps the form's starting back color. Unos and cmdNov_Click paint it back after
        ' Ispravka switches the form to PaleGoldenrod.
        BOJA = Me.BackColor

        ' Print and edit actions stay off until a document exists.
        Me.cmdStampa.Enabled = False
        Me.cmdIspravka.Enabled = False
        Me.cmdNov.Enabled = False
        Me.cmdIspravkaZaglavlja.Enabled = False

        ' Each menu item is switched off together with the button that does the same action, so
        ' neither path can start an action the other blocks.
        Me.StampajDokumentToolStripMenuItem.Enabled = False
        Me.IspraviDokumentToolStripMenuItem.Enabled = False
        Me.NovToolStripMenuItem.Enabled = False
        Me.IspraviZaglavljeToolStripMenuItem.Enabled = False
        Me.BrisiStavkuToolStripMenuItem.Enabled = False
        Me.DopuniDokumentToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Activated runs every time the form regains focus, including after each modal lookup or print
    ''' dialog closes. The shared globals set here (Mag, NazivForme, vTabela, IdiNaTxt, PosTxt) are
    ''' therefore set again for this form whenever it is active.
    ''' </summary>
    Private Sub frmMagOtp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Mag = True
        NazivForme = Me

        vTabela = "MagOtp"
        vTabelaP = "MagOtp"

        ' IdiNaTxt (the article code) is the field focus returns to after a line is written.
        ' PosTxt (the value field) is disabled by UPISI once the write is done.
        IdiNaTxt = Me.T24
        PosTxt = Me.T28

        ' A document chosen in the list is loaded once, on the activation that follows.
        If vIspravkaGrid = True Then
            ' Each *Cit lookup reads the code in strSifra_cit and leaves the name in strNaziv_cit,
            ' so the name is copied to its label right after the call.
            T0.Text = vlngSIFRA_FIRME
            lb0.Text = vstrIME_FIRME
            T1.Text = vlngSIFRA_RAC
            strSifra_cit = Me.T1.Text
            MagCit()
            lb2.Text = strNaziv_cit
            T2.Text = vBrojDokumenta
            ' With PredlozenBroj at 0, a loaded document number is not treated as proposed.
            ' UpisiZapis calls Najveca only while T2 still equals PredlozenBroj.
            PredlozenBroj = 0

            CitajPromene()

            ' T20 shows KontoStari as it stands after CitajPromene. strIndikator_cit is cleared
            ' before KontoCit, the same as in PrikaziZapis.
            T20.Text = KontoStari
            strIndikator_cit = ""
            strSifra_cit = T20.Text
            KontoCit()
            lb3.Text = strNaziv_cit

            Me.lblHELP.Text = TipkeUnos
            ' Clearing the flag makes later activations skip the load. Focus then goes to the
            ' article field.
            vIspravkaGrid = False
            vintIndexTB = IdiNaTxt
        End If
        ' This focuses the last field left (see T1_Leave). On the first activation it is T1, set
        ' in Load.
        vintIndexTB.Focus()
    End Sub

    ''' <summary>
    ''' q = 0 shows the line fields of Red1, any other q clears them for a new line. Header fields
    ''' are filled only outside correction mode.
    ''' </summary>
    Private Sub PrikaziZapis(ByVal q As Integer)
        ' With no document there is no valid Red1 to show, so nothing is read.
        If Not vbooPostoji Then Exit Sub

        Try
            With Red1
                ' In correction mode the header boxes are not overwritten when moving between
                ' lines. Text typed there stays in place until header correction writes it into
                ' every row.
                If Not vbooIspravka Then
                    ' danmesgod splits the date into dd, mm and gg. T4 gets the day and T5 the
                    ' month, so header correction's T5/T4/T6 gives the same month-first order as
                    ' DatKal1.
                    danmesgod(.Item("DatDokumenta"), dd, mm, gg) : DatKal1 = mm & "/" & dd & "/" & gg
                    T4.Text = dd : T5.Text = mm : T6.Text = gg
                    T3.Text = .Item("BrojDokDrugi").ToString
                    ' For the change type, the lookup also returns strIndikator_cit, which is
                    ' shown in lbKontoA.
                    T7.Text = .Item("Vp") : strSifra_cit = T7.Text : VpCit() : lb1.Text = strNaziv_cit : lbKontoA.Text = strIndikator_cit
                    T8.Text = .Item("Vd") : strSifra_cit = T8.Text : VdCit() : lb4.Text = strNaziv_cit
                    T9.Text = .Item("Nalog")
                    T10.Text = .Item("SifKomitenta") : strSifra_cit = T10.Text : KomitentCit() : lb5.Text = strNaziv_cit : lb14.Text = strMesto_cit
                    T11.Text = .Item("BrojOtpremnice")
                    danmesgod(.Item("DatumOtpremnice"), dd, mm, gg) : DatKal2 = mm & "/" & dd & "/" & gg
                    T12.Text = dd : T13.Text = mm : T14.Text = gg
                    T15.Text = .Item("SifraOtpreme")
                    T16.Text = .Item("Napomena")
                    T17.Text = .Item("NacinPlacanja")
                    T18.Text = .Item("Dana")
                    ' The due date has no input box. It is kept only in DatKal3 and shown
                    ' day-first in lb6, and DatKal3 is what UpisiZapis and header correction write
                    ' back.
                    danmesgod(.Item("DatumValute"), dd, mm, gg) : DatKal3 = mm & "/" & dd & "/" & gg
                    lb6.Text = dd & "/" & mm & "/" & gg
                    T19.Text = .Item("IndPor")
                    ' The driver lookup runs only for a nonzero IndPor. It is given the partner
                    ' code from T10, which was filled a few lines above.
                    If Val(T19.Text) <> 0 Then strSifra_cit = T19.Text : VozacCit(Val(T10.Text)) : lblVozac.Text = strNaziv_cit
                End If
                If q = 0 Then
                    T20.Text = .Item("Konto") : strIndikator_cit = "" : strSifra_cit = T20.Text : KontoCit() : lb3.Text = strNaziv_cit
                    T21.Text = .Item("GODINA")
                    T22.Text = .Item("BROJNABAVKE")
                    T23.Text = .Item("RegalnoMesto")
                    T24.Text = .Item("SifArtikla") : strSifra_cit = T24.Text : ArtCit() : lb9.Text = strNaziv_cit : lb10.Text = vstrJm
                    ' Izgled is called with the field's name and a decimal count: 3 for the
                    ' quantities, 2 for the price.
                    T25.Text = .Item("KolicinaDruga") : Izgled(T25.Name, 3)
                    T26.Text = .Item("Kolicina") : Izgled(T26.Name, 3)
                    T27.Text = .Item("Cena") : Izgled(T27.Name, 2)
                    T28.Text = .Item("VPVrednost")
                Else
                    ' Only the article and amount fields are cleared. The lot fields T20 to T23
                    ' keep their values for the next line.
                    T24.Text = "" : T25.Text = "" : T26.Text = "" : T27.Text = "" : T28.Text = ""
                End If
            End With
        Catch ex As Exception
            ' Any read or conversion error shows its message and closes the form. The flag is
            ' cleared so that Activated does not try to load the document again.
            vIspravkaGrid = False
            MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Close()
        End Try

        ' NalogGrid selects and scrolls to TekuciRed, so TekuciRed must already point at the row
        ' being shown.
        LabelRK.Text = BrojRedova : NalogGrid()
    End Sub

    ''' <summary>
    ''' The result goes to T28 and also stays in BFV, which UpisiZapis stores as VPVrednost.
    ''' Example: quantity 1 and price 0.125 give exactly 0.125, which rounds to 0.13.
    ''' </summary>
    Private Sub Racun()
        ' Quantity times price, rounded half away from zero to 2 decimals.
        RadnaCena = Val(T27.Text)
        BFV = Math.Round(Val(T26.Text) * RadnaCena, 2, MidpointRounding.AwayFromZero)
        T28.Text = BFV
    End Sub

    Private Sub UPISI()
        ' Writing in correction mode needs an existing document. Otherwise the user is asked to
        ' switch mode and nothing is written.
        If vbooIspravka And Not vbooPostoji Then MsgBox("Promenite MOD F5/F6 !", MsgBoxStyle.Information, "Upisivanje stavke") : Exit Sub
        UpisiZapis() : PosTxt.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
        ' In entry mode, only the fields from T24 on are cleared, so the header stays for the next
        ' line.
        If Not vbooIspravka Then BrisiFormu(24) : lb9.Text = "" : lb10.Text = ""
    End Sub

    Private Sub UpisiZapis()

        ' For a new document, Najveca is called again while T2 still shows the proposed number. A
        ' number the user typed in is kept.
        If Not vbooPostoji Then If PredlozenBroj = Val(T2.Text) Then Najveca(vTabela, Magacin)

        If vbooIspravka Then
            ' The line as it was is taken out of stock under its stored konto before it is
            ' overwritten; c_Stari keeps it for the rollback.
            PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = KontoStari : NapuniCenu() : IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            c_Stari = c
        End If

        ' Entry mode builds a new row. Correction mode edits Red1 in place, the row picked in the
        ' grid or by Ispravka.
        If Not vbooIspravka Then Red1 = myTable1.NewRow()
        With Red1
            ' A new row gets the firm, warehouse, document number and next RB (NajRB from
            ' NajveciRB). The first saved line also enables print and correction.
            If Not vbooIspravka Then .Item("Firma") = vlngSIFRA_FIRME : .Item("Magacin") = Val(T1.Text) : .Item("BrojDokumenta") = Val(T2.Text) : NajveciRB(vTabela, Magacin, Val(T2.Text)) : .Item("RB") = NajRB : cmdIspravka.Enabled = True : cmdStampa.Enabled = True : StampajDokumentToolStripMenuItem.Enabled = True : IspraviDokumentToolStripMenuItem.Enabled = True
            ' DateValue parses under the current culture. DatKal1, DatKal2 and DatKal3 must
            ' already be set; PrikaziZapis builds them month-first.
            .Item("DatDokumenta") = DateValue(DatKal1)
            .Item("BrojDokDrugi") = T3.Text & ""
            ' KontoStari and Konto take the new konto. The add below uses Konto, and the next
            ' correction of this line removes its stock under KontoStari.
            .Item("Konto") = T20.Text : KontoStari = Red1("Konto") : Konto = Red1("Konto")
            .Item("Vd") = Val(T8.Text)
            .Item("Nalog") = Val(T9.Text)
            .Item("Vp") = Val(T7.Text)
            .Item("SifKomitenta") = Val(T10.Text)
            .Item("BrojOtpremnice") = T11.Text & ""
            .Item("DatumOtpremnice") = DateValue(DatKal2)
            .Item("SifraOtpreme") = Val(T15.Text)
            .Item("Napomena") = T16.Text & ""
            .Item("NacinPlacanja") = T17.Text & ""
            .Item("Dana") = Val(T18.Text)
            .Item("DatumValute") = DateValue(DatKal3)
            .Item("IndPor") = Val(T19.Text)

            .Item("Sifarnik") = vlngSifarnik
            .Item("GODINA") = Val(T21.Text)
            .Item("BROJNABAVKE") = Val(T22.Text)
            .Item("RegalnoMesto") = T23.Text & ""
            .Item("SifArtikla") = T24.Text
            .Item("KolicinaDruga") = Val(T25.Text)
            ' CDec, unlike Val, throws on empty or non-numeric text and reads the decimal
            ' separator by the current culture.
            .Item("Kolicina") = CDec(T26.Text)
            .Item("Cena") = CDec(T27.Text)
            .Item("VPVrednost") = BFV
            .Item("DatumS") = Now() : .Item("Korisnik") = vstrKORISNIK
            .Item("NazivTabele") = vTabela
        End With

        ' The line goes out of its lot before the row is written.
        PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = Konto : NapuniCenu() : IzmenaLagera("+") : If Not Ispravno Then Close() : Exit Sub
        ' c_Novi holds the added change so it can be reversed if every write fails.
        c_Novi = c
        ' The new row is added only once, before the retry loop. BrojRedova and TekuciRed advance
        ' so the grid selects the new line.
        If Not vbooIspravka Then myTable1.Rows.Add(Red1) : BrojRedova += 1 : TekuciRed = TekuciRed + 1
        Gre = 0
        Do
            If Not vbooIspravka Then
                ' Before each attempt on a new document with the proposed number, Najveca runs
                ' again and the row takes whatever number T2 then holds.
                If Not vbooPostoji Then If PredlozenBroj = Val(T2.Text) Then Najveca(vTabela, Magacin) : Red1("BrojDokumenta") = Val(T2.Text)
            End If

            FizickiUpis(myTable1) : If Not Ispravno Then Close()

            ' FizickiUpis sets Greska on a failed write. The loop makes at most 10 attempts.
            Gre += 1 : If Gre = 10 Then Exit Do
        Loop While Greska
        ' After 10 failed writes both stock changes are undone.
        If Gre = 10 And Greska Then
            ' The removal is undone only in correction mode, because only that mode made one.
            If vbooIspravka Then c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
            c = c_Novi : IzmenaLagera("-") : If Not Ispravno Then Close()
            MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3) : Ispravno = False : Close()
        End If
        LabelRK.Text = BrojRedova
        ' Once a line is saved the document exists, which enables correction and deleting lines.
        vbooPostoji = True : NalogGrid()

    End Sub

    ''' <summary>
    ''' Deleting needs correction mode and an existing document. The line deleted is the one in
    ''' Red1, the line on display.
    ''' </summary>
    Private Sub BrisiZapis()
        If vbooIspravka And vbooPostoji Then
            ' The stock of the line is reversed while Red1 still holds it.
            PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = KontoStari : NapuniCenu()
            IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            c_Stari = c

            ' Delete marks the row, and FizickiUpis writes that to the table. The line count drops
            ' only after a write succeeds.
            Red1.Delete()

            Gre = 0
            Do
                FizickiUpis(myTable1) : If Not Ispravno Then Close()
                Gre += 1 : If Gre = 10 Then Exit Do
            Loop While Greska

            If Gre = 10 And Greska Then
                c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Ispravno = False : Close() : Exit Sub
            End If

            ' With the last line gone the form goes back to a new document.
            BrojRedova -= 1
            ' When the last line is deleted, Unos sets entry mode. All actions are then disabled
            ' as for a new document, and entry restarts at T1.
            If BrojRedova = 0 Then
                BrisiFormu(2)
                Unos()
                cmdStampa.Enabled = False : cmdIspravka.Enabled = False : cmdNov.Enabled = False : cmdIspravkaZaglavlja.Enabled = False
                StampajDokumentToolStripMenuItem.Enabled = False : IspraviDokumentToolStripMenuItem.Enabled = False : NovToolStripMenuItem.Enabled = False
                IspraviZaglavljeToolStripMenuItem.Enabled = False : BrisiStavkuToolStripMenuItem.Enabled = False
                StojiNaTB.Enabled = False : T1.Enabled = True : T1.Focus()
            Else
                TekuciRed -= 1
                If TekuciRed < 0 Then TekuciRed = 0
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                PrikaziZapis(0)
            End If
        Else
            ' The message names the condition that failed: the wrong mode first, then a missing
            ' document.
            If Not vbooIspravka Then
                MsgBox("Predjite u MOD ZA ISPRAVKU I BRISANJE. Pritisnite F6 !", MsgBoxStyle.Information, "Brisanje stavke")
            ElseIf Not vbooPostoji Then
                MsgBox("Dokument (STAVKA) ne postoji !", MsgBoxStyle.Information, "Brisanje stavke")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the stock and price of the chosen lot; outside correction mode its price is proposed.
    ''' </summary>
    Private Sub CitCenu()
        ' The lot key comes from the form fields, not from Red1, so the stock can be read before
        ' the line exists. PaziMag must be set.
        c.Firma = vlngSIFRA_FIRME
        c.Magacin = CInt(PaziMag)
        c.Konto = Val(T20.Text)
        c.RegalnoMesto = T23.Text
        c.GODINA = Val(T21.Text)
        c.BROJNABAVKE = Val(T22.Text)
        c.SifArtikla = T24.Text
        CitajCenu()
        ' CitajCenu leaves the stock in vStanje and the price in vCena.
        lb11.Text = vStanje
        ' In correction mode the stored price in T27 is kept.
        If Not vbooIspravka Then
            T27.Text = vCena
            Izgled("T27", 2)
        End If
    End Sub

    ''' <summary>
    ''' The line in Red1 as an outflow of its lot: Izlaz the quantity, Pot the value.
    ''' PaziMag and PaziKonto must be set before the call.
    ''' </summary>
    Private Sub NapuniCenu()
        ' The lot key, quantity and value come from Red1, so Red1 must hold the line. Every other
        ' amount is zeroed. Callers then call IzmenaLagera and keep c in c_Stari or c_Novi.
        With Red1
            c.Firma = .Item("Firma")
            c.Magacin = CInt(PaziMag)
            c.Konto = CInt(PaziKonto)
            c.RegalnoMesto = .Item("RegalnoMesto")
            c.GODINA = .Item("GODINA")
            c.BROJNABAVKE = .Item("BROJNABAVKE")
            c.SifArtikla = .Item("SifArtikla")
            c.DatVeliko = .Item("DatDokumenta")
            c.CenaVeliko = 0
            c.MarzaVeliko = 0
            c.Ztv = 0
            c.Izlaz = .Item("Kolicina")
            c.Ulaz = 0
            c.Pot = .Item("VPVrednost")
            c.Dug = 0
            c.NabCena = 0
            c.Bpos = 0
            c.Imar = 0
            c.Omar = 0
            c.MarzaIznos = 0
            c.Postoji = False
            c.Sifarnik = CShort(vlngSifarnik)
            c.Korisnik = vstrKORISNIK
        End With
    End Sub

    ''' <summary>
    ''' Rebinding and then selecting Rows(TekuciRed) needs TekuciRed to lie between 0 and the row
    ''' count minus 1.
    ''' </summary>
    Private Sub NalogGrid()
        DataGridView1.DataSource = myTable1
        DataGridView1.ClearSelection()
        DataGridView1.Rows(TekuciRed).Selected = True
        DataGridView1.FirstDisplayedScrollingRowIndex = TekuciRed
        KontoCit()
    End Sub

    Private Sub Ispravka()
        If Not vbooPostoji Then
            MsgBox("STAVKA ne postoji i zato ne mozete uci u MOD ZA ISPRAVKU I BRISANJE !", MsgBoxStyle.Information, "Unosenje dokumenata")
            vintIndexTB.Focus()
            Exit Sub
        End If

        ' Correction mode enables header correction, deleting and going back to entry, and
        ' disables its own action.
        vbooIspravka = True
        cmdUnos.Enabled = True
        cmdIspravka.Enabled = False
        cmdIspravkaZaglavlja.Enabled = True
        IspraviDokumentToolStripMenuItem.Enabled = False
        NovToolStripMenuItem.Enabled = True
        IspraviZaglavljeToolStripMenuItem.Enabled = True
        BrisiStavkuToolStripMenuItem.Enabled = True
        DopuniDokumentToolStripMenuItem.Enabled = True

        lblHELP.Text = TipkeIspravka
        Me.BackColor = System.Drawing.Color.PaleGoldenrod

        ' Correction starts on the last line; KontoStari is the konto its stock was booked under.
        TekuciRed = BrojRedova - 1
        Red1 = myTable1.Rows(TekuciRed)
        KontoStari = Red1.Item("Konto")
        PrikaziZapis(0)

        ' The previous field is reset to white and disabled; focus moves to the article field.
        StojiNaTB.BackColor = Color.White
        StojiNaTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    Private Sub cmdIspravka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravka.Click
        Ispravka()
    End Sub

    ''' <summary>
    ''' Digits only in the code, number and date fields; decimals in the amounts; the quantity may
    ''' be negative.
    ''' </summary>
    Private Sub T1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T0.KeyPress, T1.KeyPress, T2.KeyPress, T3.KeyPress, T4.KeyPress, T5.KeyPress, T6.KeyPress, T7.KeyPress, T8.KeyPress, T9.KeyPress, T10.KeyPress, T11.KeyPress, T12.KeyPress, T13.KeyPress, T14.KeyPress, T15.KeyPress, T16.KeyPress, T17.KeyPress, T18.KeyPress, T19.KeyPress, T20.KeyPress, T21.KeyPress, T22.KeyPress, T23.KeyPress, T24.KeyPress, T25.KeyPress, T26.KeyPress, T27.KeyPress, T28.KeyPress
        ' Backspace is always allowed, and "[" is blocked in every field. Setting KeyChar to
        ' Chr(0) drops the key.
        If e.KeyChar = vbBack Then Exit Sub
        If e.KeyChar = "[" Then e.KeyChar = Chr(0)
        ' The allowed set is chosen by ImePolja, not by sender, so it follows the field name
        ' stored last. Fields not listed accept any key.
        Select Case ImePolja
            Case "T1", "T2", "T4", "T5", "T6", "T7", "T8", "T9", "T10", "T12", "T13", "T14", "T15", "T18", "T19", "T20", "T21", "T22"
                strCeliBrojevi = "0123456789"
            Case "T25", "T27", "T28"
                strCeliBrojevi = ".0123456789"
            Case "T26"
                strCeliBrojevi = ".-0123456789"
            Case Else
                Exit Sub
        End Select
        ' InStr gives 0 when the character is not in the set. Example: "a" typed where only digits
        ' are allowed is dropped.
        If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' The whole text is selected so typing replaces it. TRAZI also calls this directly after a
    ''' lookup, so the field is marked even when focus did not move.
    ''' </summary>
    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Enter, T1.Enter, T2.Enter, T3.Enter, T4.Enter, T5.Enter, T6.Enter, T7.Enter, T8.Enter, T9.Enter, T10.Enter, T11.Enter, T12.Enter, T13.Enter, T14.Enter, T15.Enter, T16.Enter, T17.Enter, T18.Enter, T19.Enter, T20.Enter, T21.Enter, T22.Enter, T23.Enter, T24.Enter, T25.Enter, T26.Enter, T27.Enter, T28.Enter
        StojiNaTB = sender
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Leave, T1.Leave, T2.Leave, T3.Leave, T4.Leave, T5.Leave, T6.Leave, T7.Leave, T8.Leave, T9.Leave, T10.Leave, T11.Leave, T12.Leave, T13.Leave, T14.Leave, T15.Leave, T16.Leave, T17.Leave, T18.Leave, T19.Leave, T20.Leave, T21.Leave, T22.Leave, T23.Leave, T24.Leave, T25.Leave, T26.Leave, T27.Leave, T28.Leave
        StojiNaTB.BackColor = Color.White
        ' vintIndexTB remembers the field left last. Activated and Ispravka return focus there.
        vintIndexTB = StojiNaTB
    End Sub

End Class
