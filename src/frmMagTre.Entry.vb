' Partial form class that drives keyboard entry of a stock document: a header (store, document
' number, date, partner, document kind, note) and its item rows, which are kept in myTable1 and
' written back to the MagTre table. One KeyDown handler serves all the text boxes, reading the
' current box into StojiNaTB and ImePolja, and Enter checks the box's value before Skok moves on.
' CitajPromene loads an existing document and PrikaziZapis shows the row at TekuciRed. Racun
' computes the line value into BFV, and UPISI hands off to UpisiZapis, which adjusts stock through
' IzmenaLagera and retries the physical write. The flags vbooPostoji (document has rows) and
' vbooIspravka (correction mode) steer most branches.
Partial Public Class frmMagTre
    Inherits System.Windows.Forms.Form

#Region " KeyDown events "

    ''' <summary>
    ''' Shared handler for every entry box T0 to T16; the sender's Name chooses the branch, and
    ''' StojiNaTB and ImePolja are left set for the helpers it calls.
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T0.KeyDown, T3.KeyDown, T4.KeyDown, T5.KeyDown, T6.KeyDown, T2.KeyDown, T1.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, T10.KeyDown, T11.KeyDown, T13.KeyDown, T14.KeyDown, T15.KeyDown, T12.KeyDown, T16.KeyDown
        StojiNaTB = sender 'Pocetak 
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' The store box accepts only the value held in vlngSIFRA_RAC; any other
                        ' value leaves focus in place.
                        If Val(StojiNaTB.Text) <> vlngSIFRA_RAC Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : MagCit()
                        Konto = Konto_mag : lb2.Text = strNaziv_cit
                        ' On this single line both the assignment to Magacin and Skok run only
                        ' when the store exists, and Magacin is what Najveca receives next.
                        If booPostoji_cit Then Magacin = CInt(StojiNaTB.Text) : Skok(StojiNaTB) Else StojiNaTB.Focus()
                        Najveca(vTabela, Magacin)
                        StojiNaTB = T2
                        T1_Enter(StojiNaTB, e)

                    Case "T2"
                        If Not IsNumeric(Val(T2.Text)) Then Exit Sub
                        vbooPostoji = False
                        ' vbooPostoji is cleared first so CitajPromene alone decides it; when no
                        ' rows are found the cursor moves past the number box to start a new
                        ' document.
                        If Val(StojiNaTB.Text) > 0 Then
                            CitajPromene() : cmdNov.Enabled = True : NovToolStripMenuItem.Enabled = True : If Not vbooPostoji Then Skok(StojiNaTB)
                        Else
                            StojiNaTB.Text = ""
                        End If

                    Case "T3"
                        ' Only in entry mode is the date prefilled with today; the year is stored
                        ' as its offset from 2000, which gives the two-digit form the date check
                        ' below expects.
                        If Not vbooIspravka Then
                            T4.Text = Today.Day
                            T5.Text = Today.Month
                            T6.Text = Today.Year - 2000
                        End If
                        Skok(StojiNaTB)

                    Case "T4"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T5"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T6"
                        ' The date is built as month/day/year from three boxes and checked with
                        ' IsDate. The month number is then copied into T9, which is stored as
                        ' Nalog.
                        DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
                        If Not IsDate(DatKal1) Then Exit Sub
                        T9.Text = Val(T5.Text) : Skok(StojiNaTB)

                    Case "T7"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        ' The lookup fills the name label and lbKontoA; the cursor advances only
                        ' when booPostoji_cit reports a match.
                        strSifra_cit = StojiNaTB.Text : VpCit() : lb1.Text = strNaziv_cit : lbKontoA.Text = strIndikator_cit
                        If Not booPostoji_cit Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T8"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : VdCit() : lb4.Text = strNaziv_cit
                        If Not booPostoji_cit Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T12"
                        If Len(StojiNaTB.Text) < 1 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : KontoCit() : lb3.Text = strNaziv_cit : If booPostoji_cit Then Skok(StojiNaTB)

                    Case "T13"
                        If Len(StojiNaTB.Text) = 0 Then Exit Sub
                        StojiNaTB.Text = UCase(StojiNaTB.Text) : strSifra_cit = StojiNaTB.Text
                        ArtCit() : lb9.Text = strNaziv_cit : lb10.Text = vstrJm : lb7.Text = vintTb
                        ' The code is upper-cased before lookup. When the article exists, all of
                        ' the following steps run: the cursor jumps, vintTb is looked up through
                        ' TbCit into lb8, and CitCenu runs with PaziMag set from the store box.
                        If booPostoji_cit Then Skok(StojiNaTB) : strSifra_cit = vintTb : TbCit() : lb8.Text = Zpp : PaziMag = Val(T1.Text) : CitCenu()

                    Case "T14"
                        If Val(T14.Text) = 0 Then Exit Sub
                        Izgled(StojiNaTB.Name, 3) : Skok(StojiNaTB)

                    Case "T15"
                        StojiNaTB.BackColor = Color.White
                        ' Enter on the price box recomputes the line value, so BFV is current
                        ' before the next box's Enter saves it.
                        Racun() : Skok(StojiNaTB)

                    Case "T16"
                        ' Enter on the last box saves the row.
                        Izgled(StojiNaTB.Name, 2) : UPISI()
                    Case Else
                        Skok(StojiNaTB)
                End Select

            Case Keys.Escape
                Select Case ImePolja
                    Case "T1" : Me.Close()

                    Case "T12"
                        ' Stepping back from T12 is allowed only in correction mode, because in
                        ' entry mode the header boxes before it have already been confirmed.
                        If Not vbooIspravka Then MsgBox("Nema nazad", MsgBoxStyle.Information, "Uci u ispravku") Else Nazad(StojiNaTB)
                        Exit Sub
                    ' Every other box except T3 steps back one field; Escape on T3 does nothing.
                    Case Is <> "T3"
                        Nazad(StojiNaTB)
                End Select

            Case Keys.Prior 'Pg Up 
                ' Row browsing works only when a loaded document exists. KontoStari is taken from
                ' each newly selected row so that a later correction can reverse the stock effect
                ' under the row's old account.
                If Not vbooPostoji Then Exit Sub
                If TekuciRed - 1 < 0 Then Exit Sub
                TekuciRed -= 1
                Red1 = myTable1.Rows(TekuciRed)
                ' With a TekuciRed of 3, PgUp selects row 2; at row 0 the key is ignored.
                KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)

            Case Keys.Next 'PgDn 
                If Not vbooPostoji Then Exit Sub
                ' The last index is BrojRedova - 1, so PgDn stops there.
                If TekuciRed + 1 >= BrojRedova Then Exit Sub
                TekuciRed += 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1("Konto")
                If Not vbooIspravka Then If TekuciRed >= BrojRedova Then BrisiFormu(21) : vintIndexTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus() : Exit Sub
                PrikaziZapis(0) : T1_Enter(StojiNaTB, e)

            Case Keys.Home 'Home
                If Not vbooPostoji Then Exit Sub
                If TekuciRed < 0 Then Exit Sub
                TekuciRed = 0
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1("Konto")
                If TekuciRed >= BrojRedova Then Exit Sub
                PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.End
                If Not vbooPostoji Then Exit Sub
                If TekuciRed < 0 Then Exit Sub
                ' End jumps to index BrojRedova - 1; with 5 rows that is index 4.
                TekuciRed = BrojRedova - 1 'End
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1("Konto")
                If TekuciRed >= BrojRedova Then Exit Sub
                PrikaziZapis(0) : T1_Enter(StojiNaTB, e)

            Case Keys.F1
                Select Case ImePolja
                    Case "T1" To PosTex
                End Select

            Case Keys.F2 'trazi pomoc
                ' The current box is remembered in vintIndexTB so that focus can be returned to it
                ' after the search.
                vintIndexTB = StojiNaTB
                TRAZI(e)

            Case Keys.F5 'UNOS
                ' F5 and F6 switch between entry and correction; focus then returns to the box
                ' recorded in vintIndexTB.
                Unos()
                vintIndexTB.Focus()

            Case Keys.F6 'ISPRAVKA
                Ispravka()
                vintIndexTB.Focus()

            Case Keys.F8
                ' Opens the code-list form that matches the box and afterwards puts focus back on
                ' that box.
                vintIndexTB = StojiNaTB
                Select Case ImePolja
                    Case "T2" : frmMatRac.ShowDialog()
                    Case "T7" : frmMatVp.ShowDialog()
                    Case "T8" : frmMatVd.ShowDialog()
                    Case "T12" : frmMatKonto.ShowDialog()
                    Case "T13" : frmMatArtikla.ShowDialog()
                End Select
                vintIndexTB.Focus()

            Case Keys.F10 ' Ne!
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")

            Case Keys.F11
                ' Deletion is offered only for a document that was loaded with rows.
                If vbooPostoji Then
                    BrisiZapis()
                Else
                    MsgBox("DOKUMENAT ne postoji!", MsgBoxStyle.Information, "Brisanje STAVKI")
                End If

            Case Keys.F12
                Select Case ImePolja
                    Case "T1" To PosTex
                End Select

        End Select

    End Sub
#End Region
#Region " Procedure "
    Private Sub CitajPromene()
        ' The query text is built by concatenation, but every value passes through Val and CInt
        ' first, so only numbers are embedded; rows come in RB order.
        gSQL = "SELECT * FROM MagTre WHERE Firma =" & vlngSIFRA_FIRME & " AND Magacin =" & CInt(Val(T1.Text)) & " AND BrojDokumenta =" & CInt(Val(T2.Text)) & " ORDER BY RB"
        CitajTabelu1(myTable1, gSQL, " ")
        BrojRedova = BrojRedovaW1
        ' The last row (index BrojRedova - 1) becomes current; with no rows the document is
        ' treated as new and Parametri runs.
        TekuciRed = BrojRedova - 1
        If BrojRedova < 1 Then Parametri() : vbooPostoji = False : Exit Sub
        vbooPostoji = True
        ' Rows exist under the number that was proposed for a new document, so the number is
        ' rejected and entry restarts at the store box.
        If Val(T2.Text) = PredlozenBroj Then MsgBox("Ovaj broj dokumenta je vec neko zauzeo  !", MsgBoxStyle.Information, "Obavestenje") : T2.Enabled = False : T1.Enabled = True : T1.Focus() : Exit Sub
        Red1 = myTable1.Rows(TekuciRed)
        KontoStari = Red1("Konto")
        cmdNov.Enabled = True : cmdIspravka.Enabled = True : cmdStampa.Enabled = True : NovToolStripMenuItem.Enabled = True : IspraviDokumentToolStripMenuItem.Enabled = True : StampajDokumentToolStripMenuItem.Enabled = True : BrisiStavkuToolStripMenuItem.Enabled = False
        ' The argument 1 shows the header only and blanks the item boxes, ready for a new row to
        ' be added.
        PrikaziZapis(1)
        StojiNaTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' q = 0 also fills the item boxes from Red1; any other value clears them. Header boxes are
    ''' refilled only outside correction mode, so edits made there survive browsing.
    ''' </summary>
    Private Sub PrikaziZapis(ByVal q As Integer)
        If Not vbooPostoji Then Exit Sub

        Try
            With Red1
                If Not vbooIspravka Then
                    danmesgod(.Item("DatDokumenta"), dd, mm, gg) : DatKal1 = Red1("DatDokumenta")
                    T4.Text = dd : T5.Text = mm : T6.Text = gg
                    T3.Text = .Item("BrojDokDrugi").ToString

                    T8.Text = .Item("Vd") : strSifra_cit = T8.Text : VdCit() : lb4.Text = strNaziv_cit
                    T9.Text = .Item("Nalog")
                    T7.Text = .Item("Vp") : strSifra_cit = T7.Text : VpCit() : lb1.Text = strNaziv_cit : lbKontoA.Text = strIndikator_cit

                    T10.Text = .Item("Napomena")
                    T11.Text = .Item("Napomena1")
                End If
                If q = 0 Then
                    ' strIndikator_cit is cleared before the account lookup, and the article
                    ' lookup then fills it for lb10.
                    T12.Text = .Item("Konto") : strIndikator_cit = "" : strSifra_cit = T12.Text : KontoCit() : lb3.Text = strNaziv_cit
                    T13.Text = .Item("SifArtikla") : strSifra_cit = T13.Text : ArtCit() : lb9.Text = strNaziv_cit : lb10.Text = strIndikator_cit
                    T14.Text = .Item("Kolicina") : Izgled(T14.Name, 3)
                    T15.Text = .Item("Cena") : Izgled(T15.Name, 2)
                    T16.Text = .Item("VPVrednost")
                Else
                    T13.Text = "" : T14.Text = "" : T15.Text = "" : T16.Text = ""
                End If

            End With
        Catch ex As Exception
            vIspravkaGrid = False
            MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Close()
        Finally

        End Try

        ' LabelRK shows the row count after every display.
        LabelRK.Text = BrojRedova : NalogGrid()
    End Sub

    Private Sub Racun()
        BFV = 0 : RadnaCena = Val(T15.Text)

        ' The line value is quantity times price, rounded to 2 decimals with halves away from
        ' zero. For example, quantity 2 at price 1.0625 gives 2.125, which rounds to 2.13
        ' (banker's rounding would give 2.12).
        BFV = Math.Round(Val(T14.Text) * RadnaCena, 2, MidpointRounding.AwayFromZero)
        T16.Text = BFV

    End Sub

    Private Sub UPISI()
        ' In correction mode there must be a loaded document to change.
        If vbooIspravka And Not vbooPostoji Then MsgBox("Promenite MOD F5/F6 !", MsgBoxStyle.Information, "Upisivanje stavke") : Exit Sub
        UpisiZapis() : PosTxt.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
        ' After a new row is saved, the boxes are cleared for the next item; BrisiFormu receives
        ' 13.
        If Not vbooIspravka Then BrisiFormu(13) : lb9.Text = "" : lb10.Text = ""
    End Sub

    Private Sub UpisiZapis()

        ' A new document still using the proposed number has that number recomputed through
        ' Najveca just before saving, in case it was taken in the meantime.
        If Not vbooPostoji Then If PredlozenBroj = Val(T2.Text) Then Najveca(vTabela, Magacin)

        If vbooIspravka Then
            ' In correction mode, the row's old effect is first reversed under KontoStari with
            ' "-", and c is kept in c_Stari so the reversal can be undone if the save fails.
            PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = KontoStari : NapuniCenu() : IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            c_Stari = c
        End If

        ' In entry mode a fresh row is built, and its keys and next RB are set only for new rows;
        ' a corrected row keeps its keys.
        If Not vbooIspravka Then Red1 = myTable1.NewRow()
        With Red1
            If Not vbooIspravka Then .Item("Firma") = vlngSIFRA_FIRME : .Item("Magacin") = Val(T1.Text) : .Item("BrojDokumenta") = Val(T2.Text) : NajveciRB(vTabela, Magacin, Val(T2.Text)) : .Item("RB") = NajRB : cmdIspravka.Enabled = True : cmdStampa.Enabled = True : StampajDokumentToolStripMenuItem.Enabled = True : IspraviDokumentToolStripMenuItem.Enabled = True
            .Item("DatDokumenta") = DateValue(DatKal1)
            .Item("BrojDokDrugi") = T3.Text & " "
            .Item("Konto") = T12.Text : KontoStari = Red1("Konto") : Konto = Red1("Konto")
            .Item("Vd") = Val(T8.Text)
            .Item("Nalog") = Val(T9.Text)
            .Item("Vp") = Val(T7.Text)
            .Item("Napomena") = T10.Text & ""
            .Item("Napomena1") = T11.Text & ""

            .Item("Sifarnik") = vlngSifarnik
            .Item("SifArtikla") = T13.Text
            ' Quantity goes through CDec on the raw text, which follows the current culture and
            ' throws on text that is not numeric, whereas price goes through Val.
            .Item("Kolicina") = CDec(T14.Text)
            .Item("Cena") = CDec(Val(T15.Text))
            .Item("VPVrednost") = BFV
            .Item("DatumS") = Now() : .Item("Korisnik") = vstrKORISNIK
            .Item("NazivTabele") = vTabela
        End With

        ' The row's new effect is applied with "+" under the current account; c is kept in c_Novi
        ' for rollback.
        PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = Konto : NapuniCenu() : IzmenaLagera("+") : If Not Ispravno Then Close() : Exit Sub
        c_Novi = c
        ' The row is added to the table, and the counters moved, only in entry mode; a corrected
        ' row is already in myTable1.
        If Not vbooIspravka Then myTable1.Rows.Add(Red1) : BrojRedova += 1 : TekuciRed = TekuciRed + 1
        Gre = 0
        ' The write is retried while Greska stays set, at most 10 times. Gre = 10 with Greska
        ' still set is the only sign that all attempts failed.
        Do
            If Not vbooIspravka Then
                If Not vbooPostoji Then If PredlozenBroj = Val(T2.Text) Then Najveca(vTabela, Magacin) : Red1("BrojDokumenta") = Val(T2.Text)
            End If

            FizickiUpis(myTable1) : If Not Ispravno Then Close()

            Gre += 1 : If Gre = 10 Then Exit Do
        Loop While Greska
        ' When all ten writes fail, the stock changes are undone in reverse: the old effect is
        ' reapplied in correction mode and the new one is removed, and then the form closes.
        If Gre = 10 AndAlso Greska Then
            If vbooIspravka Then c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
            c = c_Novi : IzmenaLagera("-") : If Not Ispravno Then Close()
            MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3) : Ispravno = False : Close()
        End If
        LabelRK.Text = BrojRedova
        ' A successful save means the document now has rows, which enables browsing and
        ' correction.
        vbooPostoji = True : NalogGrid()

    End Sub
#End Region

End Class
