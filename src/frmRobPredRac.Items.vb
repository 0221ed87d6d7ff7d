' Handles the item lines of a document in a form: it shows a stored row in text boxes and labels,
' computes an item's amounts, writes new or edited rows into myTable1 and saves them, and deletes
' rows. Two flags drive everything: vbooPostoji tells whether the document already has rows, and
' vbooIspravka switches between entering new items and correcting existing ones. Red1 is the row
' being shown or edited and TekuciRed is its index; the grid selection follows TekuciRed after
' each write, delete or display. Saving goes through FizickiUpis with up to ten attempts, and the
' form closes if saving keeps failing. Shared key, enter and leave handlers filter input and track
' the focused box.
Partial Public Class frmRobPredRac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from Red1 and does nothing until the document has rows. The document-level
    ''' fields load only outside correction mode. q = 0 loads the item fields from the row; any
    ''' other value blanks them.
    ''' </summary>
    Private Sub PrikaziZapis(ByVal q As Integer)
        Dim StarDatumDok As String
        Dim StarDatumVal As String
        If vbooPostoji = False Then
            Exit Sub
        End If

        With Red1
            If vbooIspravka = False Then
                'Mid(!DatDokumenta, 4, 2) <--MESEC
                'Mid(!DatDokumenta, 1, 2) <--DAN
                'Mid(!DatDokumenta, 7, 2) <--GODINA
                StarDatumDok = Red1("DatDokumenta")
                ' Splits the date into day, month and year in dd, mm and gg. The string is then
                ' written back into the row and kept in DatKal1, which UpisiZapis later turns back
                ' into a date with DateValue.
                danmesgod(StarDatumDok, dd, mm, gg)
                Red1("DatDokumenta") = StarDatumDok
                DatKal1 = Red1("DatDokumenta")
                Me.T4.Text = dd
                Me.T5.Text = mm
                Me.T6.Text = gg
                Me.T3.Text = Red1("BrojDokDrugi").ToString
                Me.T20.Text = Red1("Konto")
                ' Each lookup here follows the same order: set strSifra_cit, call the lookup, then
                ' read strNaziv_cit. strIndikator_cit is cleared first because lbKontoA is filled
                ' from it after VpCit, so a value left from an earlier record would otherwise
                ' show.
                strIndikator_cit = ""
                strSifra_cit = Me.T20.Text
                KontoCit()
                Me.lb3.Text = strNaziv_cit
                Me.T8.Text = Red1("Vd")
                strSifra_cit = Me.T8.Text
                VdCit()
                Me.lb4.Text = strNaziv_cit
                Me.T9.Text = Red1("Nalog")
                Me.T7.Text = Red1("Vp")
                strSifra_cit = Me.T7.Text
                VpCit()
                Me.lb1.Text = strNaziv_cit
                Me.lbKontoA.Text = strIndikator_cit
                Me.T10.Text = Red1("SifKomitenta")
                strSifra_cit = Me.T10.Text
                KomitentCit()
                Me.lb5.Text = strNaziv_cit
                Me.T11.Text = Red1("BrojOtpremnice")
                StarDatumDok = Red1("DatumOtpremnice")
                danmesgod(StarDatumDok, dd, mm, gg)
                Red1("DatumOtpremnice") = StarDatumDok
                DatKal2 = Red1("DatumOtpremnice")
                Me.T12.Text = dd
                Me.T13.Text = mm
                Me.T14.Text = gg
                Me.T15.Text = Red1("SifraOtpreme")
                strSifra_cit = Me.T15.Text
                KomitentCit()
                Me.lb5.Text = strNaziv_cit
                Me.lb14.Text = strMesto_cit
                Me.T16.Text = Red1("Napomena")
                Me.T17.Text = Red1("NacinPlacanja")
                Me.T18.Text = Red1("Dana")
                StarDatumVal = Red1("DatumValute")
                danmesgod(StarDatumVal, dd, mm, gg)
                Red1("DatumValute") = StarDatumVal
                DatKal3 = Red1("DatumValute")
                ' Unlike the other two dates, the due date goes into a single label joined with
                ' slashes rather than three text boxes.
                Me.lb6.Text = dd & "/" & mm & "/" & gg
                Me.T19.Text = Red1("IndPor")
            End If
            If q = 0 Then
                Me.T20.Text = Red1("Konto")
                Me.T21.Text = Red1("SifArtikla")
                strSifra_cit = Me.T21.Text
                ArtCit()
                Me.lb9.Text = strNaziv_cit
                Me.lb10.Text = vstrJm
                Me.lb7.Text = vintTb
                ' lb8 and PaziMag are updated only when booPostoji_cit is True after ArtCit. An
                ' article code that is not found leaves both unchanged.
                If booPostoji_cit = True Then
                    strSifra_cit = vintTb
                    TbCit()
                    Me.lb8.Text = Zpp
                    PaziMag = Val(Me.T1.Text)
                End If

                Me.T22.Text = Red1("KolicinaDruga")
                Me.T23.Text = Red1("Kolicina")
                Izgled(T23.Name, 3)
                Me.T24.Text = Red1("Cena")
                Izgled(T24.Name, 2)
                Me.T25.Text = Red1("Rabat")
                Me.T26.Text = Red1("Danap")
                Me.T27.Text = Red1("AvansnaS")
            Else
                Me.T21.Text = ""
                Me.T22.Text = ""
                Me.T23.Text = ""
                Me.T24.Text = ""
                Me.T25.Text = ""
                Me.T26.Text = ""
                Me.T27.Text = ""
            End If
        End With
        ' The row count and grid selection are refreshed from BrojRedova and TekuciRed, so
        ' TekuciRed must be a valid row index by this point.
        LabelRK.Text = BrojRedova
        NalogGrid()
    End Sub
    ''' <summary>
    ''' Computes one item's amounts from quantity T23, price T24 and discount percent T25, rounding
    ''' each step to two places through Format. Example: 3 × 10.00 gives BFV 30.00, and a 5%
    ''' discount gives Rabat 1.50 and NFV 28.50. With pp(1) = 20 and the others 0, IznosP1 is 5.70
    ''' and VBP is 28.50 + 5.70 = 34.20 outside MP. UpisiZapis stores these totals and lb12 as left
    ''' by the latest call.
    ''' </summary>
    Private Sub Racun()
        Taksa = 0#
        NFV = 0#
        BFV = 0#
        Porezi = 0#
        Rabat = 0#
        IznosP1 = 0#
        IznosP2 = 0#
        IznosP3 = 0#
        IznosP4 = 0#
        VBP = 0#
        VpCena = 0#

        RadnaCena = Val(Me.T24.Text)

        BFV = Format(Val(Me.T23.Text) * RadnaCena, "0.00")

        Rabat = Format(BFV * Val(Me.T25.Text) / 100, "0.00")
        NFV = BFV - Rabat

        ' For MP when the company's PDV is not NE, NFV is treated as already including the pp
        ' percentages and is reduced to its base. With a sum of 20, 28.50 / 120 × 100 = 23.75.
        If vRacInd1 = "MP" Then
            If vstrPDV_FIRME = "NE" Then
            Else
                NFV = Format(NFV / (100 + (pp(1) + pp(2) + pp(3) + pp(4))) * 100, "0.00")
            End If
        End If

        IznosP1 = Format(NFV * pp(1) / 100, "0.00")
        IznosP2 = Format(NFV * pp(2) / 100, "0.00")
        IznosP3 = Format(NFV * pp(3) / 100, "0.00")
        IznosP4 = Format(NFV * pp(4) / 100, "0.00")
        Porezi = (IznosP1 + IznosP2 + IznosP3 + IznosP4)

        ' Any one of these conditions zeroes every tax amount. The pp values are still written to
        ' the row by UpisiZapis, but with zero amounts.
        If Val(Me.T19.Text) = 1 Or vstrPDV_FIRME = "NE" Or vstrPDV_KOMITENTA = "OS" Then
            Porezi = 0
            IznosP1 = 0
            IznosP2 = 0
            IznosP3 = 0
            IznosP4 = 0
        End If


        ' In MP mode, VBP stays at the undiscounted BFV and NFV is recomputed as BFV minus the
        ' taxes; in the example, pp(1) = 20 on 23.75 gives 4.75, so NFV is 30.00 − 4.75 = 25.25.
        ' Otherwise, VBP adds the taxes to the discounted value.
        If vRacInd1 = "MP" Then
            VBP = BFV
            NFV = BFV - Porezi
        Else
            VBP = BFV - Rabat + Porezi
        End If
        lb12.Text = VBP
    End Sub
    ''' <summary>
    ''' Saves the current item, but refuses in correction mode when no row exists. After saving,
    ''' focus moves to IdiNaTxt. In entry mode, BrisiFormu(21) runs and the article name and unit
    ''' labels are blanked before the next item.
    ''' </summary>
    Private Sub UPISI()
        If vbooIspravka = True And vbooPostoji = False Then MsgBox("Promenite MOD F5/F6 !", MsgBoxStyle.Information, "Upisivanje stavke") : Exit Sub

        Call UpisiZapis()

        PosTxt.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()

        If vbooIspravka = False Then
            BrisiFormu(21)
            Me.lb9.Text = ""
            Me.lb10.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Writes the form into Red1 and saves it. In entry mode, Red1 becomes a new row carrying firm,
    ''' warehouse, document number and the next RB from NajveciRB. In correction mode, the existing
    ''' Red1 is overwritten in place. The amounts come from the last Racun run.
    ''' </summary>
    Private Sub UpisiZapis()
        Dim kNocenZapis As DataRow

        If vbooPostoji = False Then
            If PredlozenBroj = Val(Me.T2.Text) Then
                Najveca(vTabela, Magacin)
            End If
        End If

        ' In correction mode, the old account and the old c are kept in PaziKonto and c_Stari
        ' before the row changes, so c can be restored if saving fails.
        If vbooIspravka = True Then
            PaziMag = Val(T1.Text)

            KojiMag = 0
            PaziKonto = KontoStari
            c_Stari = c
        End If
        If vbooIspravka = False Then
            Red1 = myTable1.NewRow
        End If
        kNocenZapis = Red1

        If vbooIspravka = False Then
            kNocenZapis("Firma") = vlngSIFRA_FIRME
            kNocenZapis("Magacin") = Val(T1.Text)
            kNocenZapis("BrojDokumenta") = Val(T2.Text) 'povecava se samo sifra u tabeli SIFARNIK
            NajveciRB(vTabela, Magacin, Val(T2.Text))

            kNocenZapis("RB") = NajRB
            cmdIspravka.Enabled = True
            cmdStampa.Enabled = True
            StampajDokumentToolStripMenuItem.Enabled = True
            IspraviDokumentToolStripMenuItem.Enabled = True
        End If
        ' DatKal1, DatKal2 and DatKal3 must hold text that DateValue can parse; otherwise these
        ' assignments throw.
        kNocenZapis("DatDokumenta") = DateValue(DatKal1)
        kNocenZapis("BrojDokDrugi") = Me.T3.Text & " "
        kNocenZapis("Konto") = Me.T20.Text
        ' KontoStari and Konto are taken from the row just updated, so a later correction or
        ' delete starts from the account now stored.
        KontoStari = Red1("Konto")
        Konto = Red1("Konto")
        kNocenZapis("Vd") = Val(Me.T8.Text)
        kNocenZapis("Nalog") = Val(Me.T9.Text)
        kNocenZapis("Vp") = Val(Me.T7.Text)
        kNocenZapis("SifKomitenta") = Val(Me.T10.Text)
        kNocenZapis("BrojOtpremnice") = Me.T11.Text & " "
        kNocenZapis("DatumOtpremnice") = DateValue(DatKal2)
        kNocenZapis("SifraOtpreme") = Me.T15.Text
        kNocenZapis("Napomena") = Me.T16.Text & ""
        kNocenZapis("NacinPlacanja") = Me.T17.Text & ""
        kNocenZapis("Dana") = Val(Me.T18.Text)
        kNocenZapis("DatumValute") = DateValue(DatKal3)
        kNocenZapis("IndPor") = Val(Me.T19.Text)
        kNocenZapis("Sifarnik") = vlngSifarnik
        kNocenZapis("SifArtikla") = Me.T21.Text
        kNocenZapis("KolicinaDruga") = CDec(Val(Me.T22.Text))
        ' Unlike the Val conversions around it, CDec throws on empty or non-numeric text, so
        ' quantity and price must be filled before saving.
        kNocenZapis("Kolicina") = CDec(Me.T23.Text)
        kNocenZapis("Cena") = CDec(Me.T24.Text)
        kNocenZapis("VPVrednost") = BFV
        kNocenZapis("Rabat") = CDec(Val(Me.T25.Text))
        kNocenZapis("Danap") = Val(Me.T26.Text)
        kNocenZapis("RabatIznos") = Rabat
        kNocenZapis("NetoVrednost") = CDec(NFV)
        kNocenZapis("Tb") = Val(lb7.Text)

        kNocenZapis("SifraPoreza1") = Val(po(1))
        kNocenZapis("Por1") = Val(pp(1))
        kNocenZapis("Por1Iznos") = IznosP1
        kNocenZapis("SifraPoreza2") = po(2)
        kNocenZapis("Por2") = pp(2)
        kNocenZapis("Por2Iznos") = IznosP2
        kNocenZapis("SifraPoreza3") = po(3)
        kNocenZapis("Por3") = pp(3)
        kNocenZapis("Por3Iznos") = IznosP3
        kNocenZapis("SifraPoreza4") = po(4)
        kNocenZapis("Por4") = pp(4)
        kNocenZapis("Por4Iznos") = IznosP4
        ' The gross value is read back from lb12, the label Racun sets to VBP.
        kNocenZapis("BrutoVrednost") = CDec(Val(lb12.Text))
        kNocenZapis("AvansnaS") = Val(Me.T27.Text)
        kNocenZapis("DatumS") = Now
        kNocenZapis("Korisnik") = vstrKORISNIK
        kNocenZapis("NazivTabele") = vTabela
        kNocenZapis("KontoA") = lbKontoA.Text

        PaziMag = Val(T1.Text)

        KojiMag = 0
        PaziKonto = Konto
        c_Novi = c
        ' Only a new row is added to the table and counted; BrojRedova and TekuciRed each move
        ' forward by one.
        If vbooIspravka = False Then
            myTable1.Rows.Add(kNocenZapis)
            BrojRedova = BrojRedova + 1
            TekuciRed = TekuciRed + 1
        End If
        ' Tries FizickiUpis up to ten times while Greska stays True. In entry mode for an unsaved
        ' document, the number is refreshed through Najveca and rewritten into the row before each
        ' try. If Ispravno is False after any attempt, the form closes.
        Gre = 0
        Do
            If vbooIspravka = False Then
                If vbooPostoji = False Then
                    If PredlozenBroj = Val(T2.Text) Then
                        Najveca(vTabela, Magacin)
                        Red1("BrojDokumenta") = Val(Me.T2.Text)
                    End If
                End If
            End If
            FizickiUpis(myTable1)
            If Ispravno = False Then
                Close()
            End If
            Gre = Gre + 1
            If Gre = 10 Then Exit Do
        Loop While Greska = True
        ' After ten failed tries, c is set back (to c_Stari in correction mode, c_Novi in entry
        ' mode), the error is shown and the form closes.
        If Greska = True Then
            If vbooIspravka = True Then
                c = c_Stari
            Else
                c = c_Novi
            End If
            MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Ispravno = False
            Close()
        End If
        Me.LabelRK.Text = BrojRedova
        ' From here on the document counts as existing, which is what Ispravka and BrisiZapis
        ' check before correcting or deleting.
        vbooPostoji = True

        NalogGrid()

    End Sub
    ''' <summary>
    ''' Deletes the current row in correction mode and saves with the same ten-try loop as
    ''' UpisiZapis. With rows left, the previous row is shown. Example: deleting row 0 of 3 leaves 2
    ''' rows, and TekuciRed is clamped from −1 back to 0.
    ''' </summary>
    Private Sub BrisiZapis()
        Dim q As Integer
        If vbooIspravka = True And vbooPostoji = True Then
            PaziMag = Val(T1.Text)

            KojiMag = 0
            PaziKonto = KontoStari
            c_Stari = c
            Red1.Delete()
            Gre = 0
            Do
                FizickiUpis(myTable1)
                If Ispravno = False Then
                    Close()
                End If
                Gre = Gre + 1
                If Gre = 10 Then Exit Do
            Loop While Greska = True
            If Gre = 10 And Greska Then
                c = c_Stari
                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Ispravno = False
                Close()
                Exit Sub
            End If
            BrojRedova = BrojRedova - 1
            ' When the last row is gone, the form is reset through BrisiFormu(2) and Unos,
            ' printing, correction and deletion commands are disabled, and focus returns to T1.
            If BrojRedova = 0 Then ' znaci obrisali smo sve rekorde
                BrisiFormu(2)
                Unos()
                Me.cmdStampa.Enabled = False
                Me.cmdIspravka.Enabled = False
                Me.cmdNov.Enabled = False
                Me.cmdIspravkaZaglavlja.Enabled = False
                StampajDokumentToolStripMenuItem.Enabled = False
                IspraviDokumentToolStripMenuItem.Enabled = False
                NovToolStripMenuItem.Enabled = False
                IspraviZaglavljeToolStripMenuItem.Enabled = False
                BrisiStavkuToolStripMenuItem.Enabled = False
                StojiNaTB.Enabled = False
                T1.Enabled = True
                T1.Focus()
                Exit Sub
            End If
            TekuciRed = TekuciRed - 1
            If TekuciRed < 0 Then TekuciRed = 0
            Red1 = myTable1.Rows.Item(TekuciRed)
            KontoStari = Red1("Konto")

            PrikaziZapis(0)
        ElseIf vbooIspravka = False Then
            q = MsgBox("Predjite u MOD ZA ISPRAVKU I BRISANJE. Pritisnite F6 !", MsgBoxStyle.Information, "Brisanje stavke") : Exit Sub
        ElseIf vbooPostoji = False Then
            ' Reached only when correction mode is on but no row exists.
            q = MsgBox("Dokument (STAVKA) ne postoji !", MsgBoxStyle.Information, "Brisanje stavke") : Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Rebinds the grid to myTable1, then selects and scrolls to TekuciRed. An index outside the
    ''' grid's rows throws, so callers set TekuciRed first. KontoCit then runs with whatever
    ''' strSifra_cit currently holds.
    ''' </summary>
    Private Sub NalogGrid()
        Me.DataGridView1.DataSource = myTable1
        Me.DataGridView1.ClearSelection()
        Me.DataGridView1.Rows(TekuciRed).Selected = True
        Me.DataGridView1.FirstDisplayedScrollingRowIndex = TekuciRed
        KontoCit()
    End Sub
    ''' <summary>
    ''' One handler for every text box filters keystrokes by ImePolja. Backspace always passes and
    ''' '[' is always rejected. The integer fields accept digits only; T22 and T23 also accept '-'
    ''' and '.', and T24 and T27 accept '.'. T25 is also in the integer list, and that earlier check
    ''' already rejects '.'.
    ''' </summary>
    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T21.KeyPress, T23.KeyPress, T24.KeyPress, T25.KeyPress, T26.KeyPress, T27.KeyPress, T20.KeyPress, T16.KeyPress, T18.KeyPress, T17.KeyPress, T10.KeyPress, T11.KeyPress, T12.KeyPress, T13.KeyPress, T14.KeyPress, T15.KeyPress, T19.KeyPress, T8.KeyPress, T7.KeyPress, T9.KeyPress, T3.KeyPress, T4.KeyPress, T5.KeyPress, T6.KeyPress, T2.KeyPress, T1.KeyPress, T0.KeyPress, T22.KeyPress
        If e.KeyChar = Chr(8) Then Exit Sub
        If e.KeyChar = "[" Then e.KeyChar = ""
        If ImePolja = "T1" Or ImePolja = "T2" Or ImePolja = "T2" Or ImePolja = "T3" _
            Or ImePolja = "T4" Or ImePolja = "T5" _
            Or ImePolja = "T6" Or ImePolja = "T7" Or ImePolja = "T8" Or ImePolja = "T9" _
            Or ImePolja = "T10" Or ImePolja = "T12" Or ImePolja = "T13" Or ImePolja = "T14" _
            Or ImePolja = "T15" Or ImePolja = "T18" _
            Or ImePolja = "T19" Or ImePolja = "T25" Then
            strCeliBrojevi = "0123456789"
            If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = ""
        End If
        If ImePolja = "T22" Or ImePolja = "T23" Then
            strCeliBrojevi = "-.0123456789"
            If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = ""
        End If
        If ImePolja = "T24" Or ImePolja = "T25" Or ImePolja = "T27" Then
            strCeliBrojevi = ".0123456789"
            If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Stores the entered box in StojiNaTB, selects all its text so typing replaces it, and
    ''' highlights it yellow.
    ''' </summary>
    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T21.Enter, T23.Enter, T24.Enter, T25.Enter, T26.Enter, T27.Enter, T20.Enter, T16.Enter, T18.Enter, T17.Enter, T10.Enter, T11.Enter, T12.Enter, T13.Enter, T14.Enter, T15.Enter, T19.Enter, T8.Enter, T7.Enter, T9.Enter, T3.Enter, T4.Enter, T5.Enter, T6.Enter, T2.Enter, T1.Enter, T0.Enter, T22.Enter
        StojiNaTB = sender

        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub
    ''' <summary>
    ''' Restores the white background and keeps the box in vintIndexTB, which Ispravka refocuses
    ''' when correction mode cannot start.
    ''' </summary>
    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T21.Leave, T23.Leave, T24.Leave, T25.Leave, T26.Leave, T27.Leave, T20.Leave, T16.Leave, T18.Leave, T17.Leave, T10.Leave, T11.Leave, T12.Leave, T13.Leave, T14.Leave, T15.Leave, T19.Leave, T8.Leave, T7.Leave, T9.Leave, T3.Leave, T4.Leave, T5.Leave, T6.Leave, T2.Leave, T1.Leave, T0.Leave, T22.Leave
        StojiNaTB.BackColor = Color.White
        vintIndexTB = StojiNaTB
    End Sub
    Private Sub cmdIspravka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdIspravka.Click
        Call Ispravka()
    End Sub
    ''' <summary>
    ''' Switches to correction mode only when the document has rows. The command states and colour
    ''' change, and the last row (BrojRedova − 1) is loaded into Red1 and shown. Its account is kept
    ''' in KontoStari for the next write or delete. Focus then moves to IdiNaTxt, with the current
    ''' box disabled.
    ''' </summary>
    Private Sub Ispravka()
        If vbooPostoji = False Then
            MsgBox("STAVKA ne postoji i zato ne mozete uci u MOD ZA ISPRAVKU I BRISANJE !", MsgBoxStyle.Information, "Unosenje dokumenata")
            vintIndexTB.Focus()
        Else
            vbooIspravka = True
            cmdUnos.Enabled = True
            Me.cmdIspravka.Enabled = False
            Me.cmdIspravkaZaglavlja.Enabled = True
            Me.IspraviDokumentToolStripMenuItem.Enabled = False
            Me.NovToolStripMenuItem.Enabled = True
            Me.IspraviZaglavljeToolStripMenuItem.Enabled = True
            Me.BrisiStavkuToolStripMenuItem.Enabled = True
            Me.DopuniDokumentToolStripMenuItem.Enabled = True
            Me.lblHELP.Text = TipkeIspravka
            BackColor = Color.PaleGoldenrod
            If vbooPostoji = True Then

                TekuciRed = Me.BrojRedova - 1
                Red1 = Me.myTable1.Rows.Item(TekuciRed)
                KontoStari = Red1("Konto")
                Call PrikaziZapis(0)
            End If
            StojiNaTB.BackColor = Color.White
            StojiNaTB.Enabled = False
            IdiNaTxt.Enabled = True
            IdiNaTxt.Focus()
        End If
    End Sub
End Class
