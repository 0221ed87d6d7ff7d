Partial Public Class frmMagOst
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler takes the key presses of all fields T0 to T21. It stores the field in StojiNaTB
    ''' and ImePolja, which T1_KeyPress and TRAZI read later, so KeyDown must run first. It then
    ''' branches on the key and on the field name. On Enter a field that fails its check ends the
    ''' Sub with focus unchanged, so the user fixes the entry in place.
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T0.KeyDown, T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown, T5.KeyDown, T6.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, T10.KeyDown, T11.KeyDown, T12.KeyDown, T13.KeyDown, T14.KeyDown, T15.KeyDown, T16.KeyDown, T17.KeyDown, T18.KeyDown, T19.KeyDown, T20.KeyDown, T21.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' T1 is accepted only when its numeric value equals vlngSIFRA_RAC; any
                        ' other value is refused with no message.
                        If Val(StojiNaTB.Text) <> vlngSIFRA_RAC Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : MagCit()
                        Konto = Konto_mag : lbl2.Text = strNaziv_cit
                        ' Both statements after Then sit on one line, so Magacin is set and the
                        ' cursor moves only when the lookup found the code. Najveca below runs
                        ' either way, with whatever Magacin holds.
                        If booPostoji_cit Then Magacin = CInt(StojiNaTB.Text) : Skok(StojiNaTB) Else StojiNaTB.Focus()
                        Najveca(vTabela, Magacin)
                    Case "T2"
                        vbooPostoji = False
                        ' Val gives 0 for empty text, so an empty or zero number clears the field
                        ' instead of loading anything.
                        If Val(StojiNaTB.Text) > 0 Then
                            ' CitajPromene sets vbooPostoji. Skok runs only for a number with no
                            ' lines; when lines exist, CitajPromene has already moved focus to
                            ' IdiNaTxt.
                            CitajPromene() : cmdNov.Enabled = True : If Not vbooPostoji Then Skok(StojiNaTB)
                        Else
                            StojiNaTB.Text = ""
                        End If
                    Case "T3"
                        ' Today's date is proposed only in entry mode, with the year kept as two
                        ' digits. In correction mode the loaded date stays.
                        If Not vbooIspravka Then T4.Text = Today.Day : T5.Text = Today.Month : T6.Text = Today.Year - 2000
                        Skok(StojiNaTB)
                    Case "T4"
                        ' Val of empty text is 0, so an empty day is refused along with 0 and
                        ' anything above 31.
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T5"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T6"
                        ' Month first, as the other documents build it; a later date is refused.
                        DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
                        ' With month 3, day 14 and year 24 the string is "3/14/24"; an impossible
                        ' day such as 31 in month 2 fails IsDate and keeps the cursor here.
                        If Not IsDate(DatKal1) Then Exit Sub
                        If DateValue(DatKal1) > Today Then Exit Sub
                        ' The month is proposed into T9, which UpisiZapis saves as Nalog. Month 3
                        ' proposes 3.
                        T9.Text = Val(T5.Text) : Skok(StojiNaTB)
                    Case "T7"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        ' The label shows whatever name the lookup left in strNaziv_cit. The
                        ' cursor advances only when booPostoji_cit is set, so an unknown code
                        ' keeps focus here.
                        strSifra_cit = StojiNaTB.Text : VpCit() : lbl1.Text = strNaziv_cit
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T8"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : VdCit() : lbl4.Text = strNaziv_cit
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T9"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T10"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : KomitentCit() : lbl5.Text = strNaziv_cit
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T12"
                        ' This field is checked by length, not by Val, so a code of "0" still goes
                        ' to the lookup.
                        If Len(StojiNaTB.Text) < 1 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : KontoCit() : lbl3.Text = strNaziv_cit
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T16"
                        If Len(StojiNaTB.Text) = 0 Then Exit Sub
                        ' The article code is upper-cased before the lookup, and UpisiZapis saves
                        ' T16.Text in that form.
                        StojiNaTB.Text = UCase(StojiNaTB.Text) : strSifra_cit = StojiNaTB.Text
                        ArtCit() : lbl9.Text = strNaziv_cit : lbl10.Text = vstrJm
                        ' All three statements run only when the article was found. CitCenu reads
                        ' T12 to T15, so the konto and lot fields must be filled before the
                        ' article.
                        If booPostoji_cit Then Skok(StojiNaTB) : PaziMag = Val(T1.Text) : CitCenu()
                    Case "T17", "T18"
                        ' The quantity fields pass 3 to Izgled and the price and amount fields
                        ' pass 2, as PrikaziZapis does.
                        Izgled(StojiNaTB.Name, 3) : Skok(StojiNaTB)
                    Case "T19"
                        StojiNaTB.BackColor = Color.White
                        ' Racun overwrites T20 and T21 from the price each time Enter is pressed
                        ' here, so amounts typed there earlier are lost.
                        Racun() : Skok(StojiNaTB)
                    Case "T20"
                        Izgled(StojiNaTB.Name, 2) : Skok(StojiNaTB)
                    Case "T21"
                        ' Enter on T21, the last field, writes the line.
                        Izgled(StojiNaTB.Name, 2) : UPISI()
                    Case Else
                        Skok(StojiNaTB)
                End Select
            Case Keys.Escape
                Select Case ImePolja
                    ' Escape on T1 closes the form. On T3 it does nothing, because the Is <> "T3"
                    ' case below excludes it.
                    Case "T1" : Me.Close()
                    Case "T12"
                        ' TekuciRed above -1 means the document already has lines. In entry mode
                        ' the header behind T12 can then be reached only through correction mode.
                        If Not vbooIspravka And TekuciRed > -1 Then MsgBox("Nema nazad", MsgBoxStyle.Information, "Uci u ispravku") : Exit Sub
                        Nazad(StojiNaTB)
                    Case Is <> "T3"
                        Nazad(StojiNaTB)
                End Select
            Case Keys.PageUp
                ' Paging moves through myTable1 only while a document is loaded and stops at
                ' either end without wrapping.
                If Not vbooPostoji Then Exit Sub
                If TekuciRed - 1 < 0 Then Exit Sub
                TekuciRed -= 1
                ' KontoStari follows the displayed row, so a later write or delete reverses stock
                ' under the konto this row was booked with. T1_Enter highlights the current field
                ' again.
                Red1 = myTable1.Rows(TekuciRed) : KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.PageDown
                If Not vbooPostoji Then Exit Sub
                If TekuciRed + 1 >= BrojRedova Then Exit Sub
                TekuciRed += 1
                Red1 = myTable1.Rows(TekuciRed) : KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.Home
                ' Home and End also need TekuciRed of 0 or more; a document read with no rows
                ' leaves it at -1.
                If Not vbooPostoji Or TekuciRed < 0 Then Exit Sub
                TekuciRed = 0
                Red1 = myTable1.Rows(TekuciRed) : KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.End
                If Not vbooPostoji Or TekuciRed < 0 Then Exit Sub
                ' With 5 lines, End shows row 4.
                TekuciRed = BrojRedova - 1
                Red1 = myTable1.Rows(TekuciRed) : KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.F1
                ' The article's lots; the chosen one fills year, purchase number and shelf place.
                If ImePolja = "T16" Then
                    strSifra_cit = StojiNaTB.Text : ArtCit() : lbl9.Text = strNaziv_cit : lbl10.Text = vstrJm
                    ' Konto is set from T12 before the lot dialog opens. SelektovanLager is read
                    ' after the dialog closes to decide whether its values are copied.
                    Konto = T12.Text
                    frmGridF1.ShowDialog()
                    If SelektovanLager Then T13.Text = GODINANABAVKE : T14.Text = BROJNABAVKE : T15.Text = REGALNOMESTO
                    T16.Focus()
                End If
            Case Keys.F2
                ' F2 remembers the current field in vintIndexTB before the search.
                vintIndexTB = StojiNaTB : TRAZI(e)
            Case Keys.F5
                ' F5 and F6 return focus to vintIndexTB, which T1_Leave set to the field last
                ' left.
                Unos() : vintIndexTB.Focus()
            Case Keys.F6
                Ispravka() : vintIndexTB.Focus()
            Case Keys.F8
                ' Only the six listed fields open a master-data form; on any other field F8 just
                ' gives focus back.
                vintIndexTB = StojiNaTB
                Select Case ImePolja
                    Case "T1" : frmMatRac.ShowDialog()
                    Case "T7" : frmMatVp.ShowDialog()
                    Case "T8" : frmMatVd.ShowDialog()
                    Case "T10" : frmMatKomitent.ShowDialog()
                    Case "T12" : frmMatKonto.ShowDialog()
                    Case "T16" : frmMatArtikla.ShowDialog()
                End Select
                vintIndexTB.Focus()
            Case Keys.F11
                ' BrisiZapis itself also demands correction mode, so F11 in entry mode ends in its
                ' prompt.
                If vbooPostoji Then BrisiZapis() Else MsgBox("DOKUMENAT ne postoji!", MsgBoxStyle.Information, "Brisanje STAVKI")
        End Select
    End Sub

    ''' <summary>
    ''' Loads every line of one document for the firm, warehouse and number in T1 and T2, in RB
    ''' order, and shows the last one.
    ''' </summary>
    Private Sub CitajPromene()
        ' CInt(Val()) turns both fields into numbers before they are joined into the query, so
        ' stray text becomes 0.
        gSQL = "SELECT * FROM MagOst WHERE Firma =" & vlngSIFRA_FIRME & " AND Magacin =" & CInt(Val(T1.Text)) & " AND BrojDokumenta =" & CInt(Val(T2.Text)) & " ORDER BY RB"
        CitajTabelu1(myTable1, gSQL, " ")
        ' The row count is read from BrojRedovaW1 after the read. Three lines give TekuciRed 2;
        ' none give -1.
        BrojRedova = BrojRedovaW1 : TekuciRed = BrojRedova - 1
        ' No lines means a new document. Parametri proposes the defaults, and the caller's Skok
        ' moves on to the header.
        If BrojRedova < 1 Then Parametri() : vbooPostoji = False : Exit Sub
        vbooPostoji = True
        ' Lines under the proposed number mean someone else took it meanwhile.
        If Val(T2.Text) = PredlozenBroj Then MsgBox("Ovaj broj dokumenta je vec neko zauzeo  !", MsgBoxStyle.Information, "Obavestenje") : T2.Enabled = False : T1.Enabled = True : T1.Focus() : Exit Sub
        Red1 = myTable1.Rows(TekuciRed)
        KontoStari = Red1("Konto")
        cmdNov.Enabled = True : cmdIspravka.Enabled = True : cmdStampa.Enabled = True
        PrikaziZapis(1)
        ' StojiNaTB is the number field here, and disabling it fixes the document number while its
        ' lines are open.
        StojiNaTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' q = 0 shows the line fields of Red1, any other q clears them for a new line. Header fields
    ''' are filled only outside correction mode.
    ''' </summary>
    Private Sub PrikaziZapis(ByVal q As Integer)
        ' Nothing is shown or cleared, and the grid is not refreshed, unless a document is loaded.
        If Not vbooPostoji Then Exit Sub
        Try
            With Red1
                If Not vbooIspravka Then
                    ' DatKal1 is rebuilt month first from the stored date. UpisiZapis saves
                    ' DatKal1, not T4 to T6, so in correction mode the date read here is the one
                    ' written back.
                    danmesgod(.Item("DatDokumenta"), dd, mm, gg) : DatKal1 = mm & "/" & dd & "/" & gg
                    T4.Text = dd : T5.Text = mm : T6.Text = gg
                    ' ToString turns an empty database value into empty text for this column.
                    T3.Text = .Item("BrojDokDrugi").ToString
                    T7.Text = .Item("Vp") : strSifra_cit = T7.Text : VpCit() : lbl1.Text = strNaziv_cit
                    T8.Text = .Item("Vd") : strSifra_cit = T8.Text : VdCit() : lbl4.Text = strNaziv_cit
                    T9.Text = .Item("Nalog")
                    T10.Text = .Item("SifKomitenta") : strSifra_cit = T10.Text : KomitentCit() : lbl5.Text = strNaziv_cit
                    T11.Text = .Item("IndPor")
                End If
                If q = 0 Then
                    ' T12 to T16 together name the stock lot that CitCenu and NapuniCenu describe.
                    T12.Text = .Item("Konto") : strIndikator_cit = "" : strSifra_cit = T12.Text : KontoCit() : lbl3.Text = strNaziv_cit
                    T13.Text = .Item("GODINA")
                    T14.Text = .Item("BROJNABAVKE")
                    T15.Text = .Item("RegalnoMesto")
                    T16.Text = .Item("SifArtikla") : strSifra_cit = T16.Text : ArtCit() : lbl9.Text = strNaziv_cit : lbl10.Text = vstrJm
                    T17.Text = .Item("Ulaz") : Izgled(T17.Name, 3)
                    T18.Text = .Item("Izlaz") : Izgled(T18.Name, 3)
                    T19.Text = .Item("Cena") : Izgled(T19.Name, 2)
                    T20.Text = .Item("Dug")
                    T21.Text = .Item("Pot")
                Else
                    T16.Text = "" : T17.Text = "" : T18.Text = "" : T19.Text = "" : T20.Text = "" : T21.Text = ""
                End If
            End With
        Catch ex As Exception
            ' A failure while filling, such as a column value that cannot be put into a text box,
            ' reports the message and closes the form.
            vIspravkaGrid = False
            MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Close()
        End Try
        ' This runs even after the Catch branch has closed the form.
        LabelRK.Text = BrojRedova : NalogGrid()
    End Sub

    ''' <summary>Debit is the quantity in and credit the quantity out, both at the price, to 2 decimals.</summary>
    Private Sub Racun()
        ' Val always reads "." as the decimal point, which matches the only separator T1_KeyPress
        ' lets into these fields.
        RadnaCena = Val(T19.Text)
        ' AwayFromZero rounds midpoints up in size. Quantity 1 at price 0.125 gives a debit of
        ' 0.13, where the default banker's rounding would give 0.12.
        T20.Text = Math.Round(Val(T17.Text) * RadnaCena, 2, MidpointRounding.AwayFromZero)
        T21.Text = Math.Round(Val(T18.Text) * RadnaCena, 2, MidpointRounding.AwayFromZero)
    End Sub

    Private Sub UPISI()
        ' In correction mode a line can be written only when a document is loaded.
        If vbooIspravka And Not vbooPostoji Then MsgBox("Promenite MOD F5/F6 !", MsgBoxStyle.Information, "Upisivanje stavke") : Exit Sub
        UpisiZapis() : PosTxt.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
        ' After a new line is written, the line fields are cleared for the next one and the header
        ' stays.
        If Not vbooIspravka Then BrisiFormu(16) : lbl9.Text = "" : lbl10.Text = ""
    End Sub

    Private Sub UpisiZapis()

        ' For a new document still carrying the proposed number, Najveca is called again just
        ' before the first write.
        If Not vbooPostoji Then If PredlozenBroj = Val(T2.Text) Then Najveca(vTabela, Magacin)

        If vbooIspravka Then
            ' The line as it was is reversed in its lot before it is overwritten.
            PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = KontoStari : NapuniCenu() : IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            ' c_Stari keeps the reversal, so it can be put back if the write fails below. Red1
            ' still held the old values here because the new ones are copied in only after this
            ' step.
            c_Stari = c
        End If

        ' In correction mode Red1 is the row already in myTable1, so the assignments below edit it
        ' in place.
        If Not vbooIspravka Then Red1 = myTable1.NewRow()
        With Red1
            ' A new row takes its firm, warehouse, number and next RB, from NajRB after NajveciRB,
            ' only on creation. Correction never changes these columns.
            If Not vbooIspravka Then .Item("Firma") = vlngSIFRA_FIRME : .Item("Magacin") = Val(T1.Text) : .Item("BrojDokumenta") = Val(T2.Text) : NajveciRB(vTabela, Magacin, Val(T2.Text)) : .Item("RB") = NajRB : cmdIspravka.Enabled = True : cmdStampa.Enabled = True
            ' DatKal1 must hold a valid date, set by Enter on T6 or by PrikaziZapis, or DateValue
            ' fails.
            .Item("DatDokumenta") = DateValue(DatKal1)
            .Item("BrojDokDrugi") = T3.Text & ""
            ' KontoStari is moved to the konto now booked, so a later correction reverses under
            ' the right one.
            .Item("Konto") = T12.Text : KontoStari = Red1("Konto") : Konto = Red1("Konto")
            .Item("Vd") = Val(T8.Text)
            .Item("Nalog") = Val(T9.Text)
            .Item("Vp") = Val(T7.Text)
            .Item("SifKomitenta") = Val(T10.Text)
            .Item("IndPor") = Val(T11.Text)
            .Item("Sifarnik") = vlngSifarnik
            .Item("GODINA") = Val(T13.Text)
            .Item("BROJNABAVKE") = Val(T14.Text)
            .Item("RegalnoMesto") = T15.Text & ""
            .Item("SifArtikla") = T16.Text
            .Item("Ulaz") = Val(T17.Text)
            .Item("Izlaz") = Val(T18.Text)
            .Item("Cena") = Val(T19.Text)
            .Item("Dug") = Val(T20.Text)
            .Item("Pot") = Val(T21.Text)
            .Item("DatumS") = Now() : .Item("Korisnik") = vstrKORISNIK
            .Item("NazivTabele") = vTabela
        End With

        ' The line with its new values is booked into its lot. A failure closes the form before
        ' the row is added to the table.
        PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = Konto : NapuniCenu() : IzmenaLagera("+") : If Not Ispravno Then Close() : Exit Sub
        c_Novi = c
        ' For a first line TekuciRed goes from -1 to 0 and BrojRedova from 0 to 1.
        If Not vbooIspravka Then myTable1.Rows.Add(Red1) : BrojRedova += 1 : TekuciRed = TekuciRed + 1
        Gre = 0
        ' The write is tried up to 10 times while Greska stays set. Gre counts the attempts.
        Do
            If Not vbooIspravka Then
                ' On each attempt for a new document the row's BrojDokumenta is set again from T2
                ' after Najveca runs.
                If Not vbooPostoji Then If PredlozenBroj = Val(T2.Text) Then Najveca(vTabela, Magacin) : Red1("BrojDokumenta") = Val(T2.Text)
            End If
            FizickiUpis(myTable1) : If Not Ispravno Then Close()
            Gre += 1 : If Gre = 10 Then Exit Do
        Loop While Greska
        ' After 10 failed writes both stock changes are undone.
        If Gre = 10 And Greska Then
            ' The old booking is restored with "+" first, then the new one is taken back with "-",
            ' leaving the stock as it was before the write.
            If vbooIspravka Then c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
            c = c_Novi : IzmenaLagera("-") : If Not Ispravno Then Close()
            MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3) : Ispravno = False : Close()
        End If
        LabelRK.Text = BrojRedova
        ' After any successful write the document counts as loaded, so paging and correction
        ' become available.
        vbooPostoji = True : NalogGrid()
    End Sub

    ''' <summary>
    ''' Deletes the displayed line, only in correction mode with a document loaded; the lot is
    ''' reversed before the delete is written.
    ''' </summary>
    Private Sub BrisiZapis()
        If vbooIspravka And vbooPostoji Then
            ' The line is reversed in its lot while Red1 still holds it.
            PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = KontoStari : NapuniCenu()
            IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            c_Stari = c

            ' DataRow.Delete only marks the row; FizickiUpis then carries the deletion to the
            ' database.
            Red1.Delete()

            Gre = 0
            Do
                FizickiUpis(myTable1) : If Not Ispravno Then Close()
                Gre += 1 : If Gre = 10 Then Exit Do
            Loop While Greska

            ' If all 10 writes fail, the reversal is booked back with "+" and the form closes
            ' without changing the counters.
            If Gre = 10 And Greska Then
                c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Ispravno = False : Close() : Exit Sub
            End If

            BrojRedova -= 1
            ' When the last line goes, the form returns to its start: entry mode, buttons off, and
            ' the cursor on T1.
            If BrojRedova = 0 Then
                BrisiFormu(2)
                Unos()
                cmdStampa.Enabled = False : cmdIspravka.Enabled = False : cmdNov.Enabled = False : cmdIspravkaZaglavlja.Enabled = False
                StojiNaTB.Enabled = False : T1.Enabled = True : T1.Focus()
            Else
                ' The previous line is shown. Deleting row 0 keeps TekuciRed at 0.
                TekuciRed -= 1
                If TekuciRed < 0 Then TekuciRed = 0
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                PrikaziZapis(0)
            End If
        ElseIf Not vbooIspravka Then
            MsgBox("Predjite u MOD ZA ISPRAVKU I BRISANJE. Pritisnite F6 !", MsgBoxStyle.Information, "Brisanje stavke")
        End If
    End Sub

    ''' <summary>Shows the stock of the chosen lot; outside correction mode its price is proposed.</summary>
    Private Sub CitCenu()
        ' The lot key comes from the fields on screen, not from Red1, so it works for a line that
        ' has not been written yet.
        c.Firma = vlngSIFRA_FIRME
        c.Magacin = CInt(PaziMag)
        c.Konto = Val(T12.Text)
        c.RegalnoMesto = T15.Text
        c.GODINA = Val(T13.Text)
        c.BROJNABAVKE = Val(T14.Text)
        c.SifArtikla = T16.Text
        CitajCenu()
        ' vStanje and vCena are read after CitajCenu. In correction mode the saved price in T19 is
        ' kept.
        lblStanje.Text = vStanje
        If Not vbooIspravka Then
            T19.Text = vCena
            Izgled("T19", 2)
        End If
    End Sub

    ''' <summary>
    ''' The line in Red1 as a change of its lot by its in, out, debit and credit. PaziMag and
    ''' PaziKonto must be set before the call.
    ''' </summary>
    Private Sub NapuniCenu()
        ' Values come from Red1 as it is at the moment of the call: the old line before UpisiZapis
        ' overwrites it, and the new line after.
        With Red1
            c.Firma = .Item("Firma")
            ' The warehouse and konto come from PaziMag and PaziKonto, not from the row. This lets
            ' a reversal use KontoStari while the booking uses the new konto.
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
            c.Ulaz = .Item("Ulaz")
            c.Izlaz = .Item("Izlaz")
            c.Dug = .Item("Dug")
            c.Pot = .Item("Pot")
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
    ''' Binds myTable1 to the grid and selects and scrolls to TekuciRed, which must be a valid row
    ''' index.
    ''' </summary>
    Private Sub NalogGrid()
        DataGridView1.DataSource = myTable1
        DataGridView1.ClearSelection()
        DataGridView1.Rows(TekuciRed).Selected = True
        DataGridView1.FirstDisplayedScrollingRowIndex = TekuciRed
        KontoCit()
    End Sub

    ''' <summary>
    ''' Enters correction mode on the last line of a loaded document; without a document it only
    ''' warns.
    ''' </summary>
    Private Sub Ispravka()
        If Not vbooPostoji Then
            MsgBox("STAVKA ne postoji i zato ne mozete uci u MOD ZA ISPRAVKU I BRISANJE !", MsgBoxStyle.Information, "Unosenje dokumenata")
            vintIndexTB.Focus()
            Exit Sub
        End If
        vbooIspravka = True
        cmdUnos.Enabled = True
        cmdIspravka.Enabled = False
        cmdIspravkaZaglavlja.Enabled = True
        lblHELP.Text = TipkeIspravka
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        ' Correction starts on the last line; KontoStari is the konto its stock was booked under.
        TekuciRed = BrojRedova - 1
        Red1 = myTable1.Rows(TekuciRed)
        KontoStari = Red1.Item("Konto")
        PrikaziZapis(0)
        StojiNaTB.BackColor = Color.White
        StojiNaTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    Private Sub cmdIspravka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravka.Click
        Ispravka()
    End Sub

    ''' <summary>
    ''' Every line is reversed under the old header, takes the new header, and is booked again.
    ''' </summary>
    Private Sub cmdIspravkaZaglavlja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravkaZaglavlja.Click
        ' For each line in turn: reverse it under its stored values, copy in the header from the
        ' form, book it again and write it. A failure stops the loop, and lines already done keep
        ' the new header.
        If Not vbooPostoji Or Not vbooIspravka Then Exit Sub
        For inde As Integer = 0 To BrojRedova - 1
            Red1 = myTable1.Rows(inde)
            ' Warehouse and konto come from the row itself, and header correction leaves both
            ' unchanged.
            PaziMag = Red1("Magacin") : KojiMag = 0 : PaziKonto = Red1("Konto") : NapuniCenu()
            IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            c_Stari = c
            ' The date is rebuilt month first from T4 to T6 for each line.
            DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
            Red1("DatDokumenta") = DateValue(DatKal1)
            Red1("BrojDokDrugi") = T3.Text & ""
            Red1("Vd") = Val(T8.Text)
            Red1("Nalog") = Val(T9.Text)
            Red1("Vp") = Val(T7.Text)
            Red1("SifKomitenta") = Val(T10.Text)
            Red1("IndPor") = Val(T11.Text)
            PaziMag = Red1("Magacin") : KojiMag = 0 : PaziKonto = Red1("Konto") : NapuniCenu()
            IzmenaLagera("+") : If Not Ispravno Then Close() : Exit Sub
            c_Novi = c
            Gre = 0
            Do
                FizickiUpis(myTable1) : If Not Ispravno Then Close()
                Gre += 1 : If Gre = 10 Then Exit Do
            Loop While Greska
            ' This line's new booking is undone and its old one restored, the same order as in
            ' UpisiZapis.
            If Gre = 10 And Greska Then
                c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
                c = c_Novi : IzmenaLagera("-") : If Not Ispravno Then Close()
                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button3)
                Ispravno = False : Close() : Exit Sub
            End If
        Next
        NalogGrid()
        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' The button that leaves correction mode also turns off header correction.
    ''' </summary>
    Private Sub cmdUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnos.Click
        cmdIspravkaZaglavlja.Enabled = False
        Unos()
    End Sub

    ''' <summary>
    ''' Returns to entry mode and clears the line fields. The loaded document and its number stay.
    ''' </summary>
    Private Sub Unos()
        vbooIspravka = False
        cmdIspravka.Enabled = True
        cmdUnos.Enabled = False
        cmdIspravkaZaglavlja.Enabled = False
        lblHELP.Text = TipkeUnos
        Me.BackColor = BOJA
        BrisiFormu(16)
        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' Resets to a new, empty document and asks for the warehouse again. Najveca refreshes the
    ''' proposed number for the current Magacin.
    ''' </summary>
    Private Sub cmdNov_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNov.Click
        vIspravkaGrid = False
        vbooPostoji = False
        vbooIspravka = False
        cmdIspravka.Enabled = False
        cmdIspravkaZaglavlja.Enabled = False
        cmdUnos.Enabled = False
        cmdNov.Enabled = False
        cmdStampa.Enabled = False
        Me.BackColor = BOJA
        lblHELP.Text = TipkeUnos
        BrisiFormu(2)
        lbl9.Text = ""
        lbl10.Text = ""
        T1.Enabled = True
        T1.Focus()
        vintIndexTB.Enabled = False
        Najveca(vTabela, Magacin)
    End Sub

    Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click
        StampaIzGrida = False
        DugmeUGridu = True
        ' The printing form reads ZadatBroj, DugmeUGridu and StampaIzGrida after they are set
        ' here.
        ZadatBroj = Val(T2.Text)
        frmRobStampaDok.ShowDialog()
        StojiNaTB.Enabled = False
        T16.Enabled = True
        T16.Focus()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Proposes the warehouse, Vp, Vd and konto for a new document from the RobParametri row of
    ''' this job.
    ''' </summary>
    Private Sub Parametri()
        Dim myTableParametri As New DataTable()
        ' Single quotes in vTabela are doubled so the name stays one SQL string.
        strSQL = "SELECT * FROM RobParametri WHERE Posao = '" & Replace(vTabela, "'", "''") & "'"
        CitajTabelu(myTableParametri, strSQL, " ")
        ' BrojRedovaW and RedW are read after CitajTabelu. With no settings row the fields are
        ' left as they are.
        If BrojRedovaW > 0 Then
            ' The warehouse and konto come from the current Magacin and Konto, not from the
            ' settings row.
            T1.Text = CStr(Magacin)
            T7.Text = CStr(RedW.Item("VP"))
            T8.Text = CStr(RedW.Item("VD"))
            T12.Text = Konto
        End If
    End Sub

    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T1.MouseDoubleClick, T7.MouseDoubleClick, T8.MouseDoubleClick, T10.MouseDoubleClick, T12.MouseDoubleClick, T16.MouseDoubleClick
        ' vintIndexTB is taken before StojiNaTB changes, so it holds the field focused before the
        ' double-click.
        vintIndexTB = StojiNaTB
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        TRAZI(e)
    End Sub

    Private Sub TRAZI(ByVal e As System.EventArgs)
        ' IzabranaSifra is cleared first, so cancelling the search dialog leaves the field's text
        ' unchanged.
        IzabranaSifra = ""
        strRedosled = "Naziv"
        ' The query, the sort column and FirmaDod set here are read by frmGridF2. Fields without a
        ' list end the Sub.
        Select Case ImePolja
            Case "T1" : FirmaDod = vlngSIFRA_FIRME : strSQL = "SELECT Sifra, Naziv, VRac FROM MatRac"
            Case "T7" : FirmaDod = "" : strSQL = "SELECT Sifra, Naziv FROM MatVp"
            Case "T8" : FirmaDod = "" : strSQL = "SELECT Sifra, Naziv FROM MatVd"
            Case "T10" : FirmaDod = "" : strSQL = "SELECT Sifra, Naziv FROM MatKomitent"
            Case "T12" : FirmaDod = 90 : strSQL = "SELECT Sifra, Naziv FROM MatKonto"
            Case "T16" : FirmaDod = vlngSifarnik : strSQL = "SELECT Sifra, Naziv, Jm FROM MatArtikla"
            Case Else : Exit Sub
        End Select
        frmGridF2.ShowDialog()
        If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
        ' The field is entered again so its text is highlighted; Enter must still be pressed to
        ' check the chosen code.
        T1_Enter(StojiNaTB, e)
    End Sub

    ''' <summary>The labels open their master-data screens.</summary>
    Private Sub L1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L1.MouseDoubleClick, L2.MouseDoubleClick, L3.MouseDoubleClick, L4.MouseDoubleClick, L5.MouseDoubleClick
        ImeLabele = CType(sender, System.Windows.Forms.Label).Name
        OTVORI()
    End Sub

    ''' <summary>
    ''' The label order differs from F8: L3 opens the partner form and L4 the konto form.
    ''' </summary>
    Private Sub OTVORI()
        vintIndexTB = StojiNaTB
        Select Case ImeLabele
            Case "L1" : frmMatVp.ShowDialog()
            Case "L2" : frmMatVd.ShowDialog()
            Case "L3" : frmMatKomitent.ShowDialog()
            Case "L4" : frmMatKonto.ShowDialog()
            Case "L5" : frmMatArtikla.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Picking a line from the grid works only in correction mode. A row index below 0 is ignored.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If vbooIspravka And vbooPostoji Then
            inde = e.RowIndex
            If inde < 0 Then Exit Sub
            Red1 = myTable1.Rows(inde)
            ' KontoStari is taken from the picked row for the same reason as with paging.
            KontoStari = Red1("Konto")
            TekuciRed = inde
            PrikaziZapis(0)
            StojiNaTB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Digits only in the code, number and date fields; decimals in the amounts.
    ''' </summary>
    Private Sub T1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T0.KeyPress, T1.KeyPress, T2.KeyPress, T3.KeyPress, T4.KeyPress, T5.KeyPress, T6.KeyPress, T7.KeyPress, T8.KeyPress, T9.KeyPress, T10.KeyPress, T11.KeyPress, T12.KeyPress, T13.KeyPress, T14.KeyPress, T15.KeyPress, T16.KeyPress, T17.KeyPress, T18.KeyPress, T19.KeyPress, T20.KeyPress, T21.KeyPress
        ' Backspace always passes and "[" is always dropped; setting KeyChar to Chr(0) discards
        ' the key.
        If e.KeyChar = vbBack Then Exit Sub
        If e.KeyChar = "[" Then e.KeyChar = Chr(0)
        ' Fields not listed, T0, T3, T15 and T16, take any character except "[".
        Select Case ImePolja
            Case "T1", "T2", "T4", "T5", "T6", "T7", "T8", "T9", "T10", "T11", "T12", "T13", "T14"
                strCeliBrojevi = "0123456789"
            Case "T17", "T18", "T19", "T20", "T21"
                strCeliBrojevi = ".0123456789"
            Case Else
                Exit Sub
        End Select
        If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Entering a field makes it current in StojiNaTB, selects all its text so typing replaces it,
    ''' and marks it yellow.
    ''' </summary>
    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Enter, T1.Enter, T2.Enter, T3.Enter, T4.Enter, T5.Enter, T6.Enter, T7.Enter, T8.Enter, T9.Enter, T10.Enter, T11.Enter, T12.Enter, T13.Enter, T14.Enter, T15.Enter, T16.Enter, T17.Enter, T18.Enter, T19.Enter, T20.Enter, T21.Enter
        StojiNaTB = sender
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub

    ''' <summary>
    ''' The field left becomes vintIndexTB, where F5, F6 and F8 later return focus.
    ''' </summary>
    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Leave, T1.Leave, T2.Leave, T3.Leave, T4.Leave, T5.Leave, T6.Leave, T7.Leave, T8.Leave, T9.Leave, T10.Leave, T11.Leave, T12.Leave, T13.Leave, T14.Leave, T15.Leave, T16.Leave, T17.Leave, T18.Leave, T19.Leave, T20.Leave, T21.Leave
        StojiNaTB.BackColor = Color.White
        vintIndexTB = StojiNaTB
    End Sub

    ''' <summary>
    ''' Clears Mag after closing, then disposes the form.
    ''' </summary>
    Private Sub frmMagOst_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Mag = False
        CloseMinForma(Me)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' MinMaxForma runs on every resize, including minimise and maximise.
    ''' </summary>
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub

End Class
