' Handles keyboard data entry on a form of text boxes T0 to T27, and loads the stored rows of a
' chosen document. One KeyDown handler routes Enter, Escape, paging and function keys by the name
' of the focused box. On Enter a box validates its text, often looks up a code through a *Cit
' routine that sets strNaziv_cit and booPostoji_cit, shows the result in labels, and calls Skok
' only when the check passes. A document number in T2 calls CitajPromene, which fills myTable1,
' BrojRedova and TekuciRed and sets vbooPostoji; the paging keys do nothing until that flag is
' True. Form-level fields such as StojiNaTB, ImePolja, vintIndexTB and KontoStari carry state
' between this handler and the routines it calls.
Partial Public Class frmRobPredRac
    Inherits System.Windows.Forms.Form

    '================================== KeyDown DEO =============================================================================================
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
           Handles T1.KeyDown, T2.KeyDown, _
           T3.KeyDown, T4.KeyDown, T5.KeyDown, T6.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, _
           T10.KeyDown, T11.KeyDown, T12.KeyDown, T13.KeyDown, T14.KeyDown, T15.KeyDown, _
           T20.KeyDown, T18.KeyDown, T16.KeyDown, T17.KeyDown, T19.KeyDown, T0.KeyDown, _
           T21.KeyDown, T22.KeyDown, T23.KeyDown, T24.KeyDown, T25.KeyDown, T26.KeyDown, T27.KeyDown

        ' The sender is kept in form-level fields so called routines such as Skok and Nazad act on
        ' it; ImePolja is captured before the T1 branch briefly renames the box.
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name

        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja

                    Case "T1"
                        ' T1 accepts only a number equal to vlngSIFRA_RAC, compared after Val, so
                        ' "05" passes when that value is 5; anything else leaves focus in T1 with
                        ' nothing read.
                        If Val(StojiNaTB.Text) <> vlngSIFRA_RAC Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        MagCit()
                        Konto = Konto_mag
                        lb2.Text = strNaziv_cit
                        ' Magacin is set and entry moves on only when MagCit found the code;
                        ' Najveca runs after Skok with the table name and the store.
                        If booPostoji_cit = True Then
                            Magacin = StojiNaTB.Text
                            Skok(StojiNaTB)
                            Najveca(vTabela, Magacin)
                        Else
                            StojiNaTB.Focus()
                        End If
                        ' StojiNaTB is T1 here, so T1 itself is renamed T2 for the T1_Enter call
                        ' and then gets its own name back.
                        StojiNaTB.Name = "T2"
                        T1_Enter(StojiNaTB, e)
                        T1.Name = "T1"

                    Case "T2"
                        If IsNumeric((Val(T1.Text))) = False Then Exit Sub
                        ' The flag is cleared first so that after CitajPromene it shows whether
                        ' rows exist; an existing document moves focus to IdiNaTxt, a new one
                        ' moves on with Skok, and zero or non-numeric text blanks T2.
                        vbooPostoji = False
                        If Val(StojiNaTB.Text) > 0 Then
                            CitajPromene()
                            cmdNov.Enabled = True
                            NovToolStripMenuItem.Enabled = True
                            If vbooPostoji = False Then Skok(StojiNaTB)
                        Else
                            StojiNaTB.Text = ""
                        End If

                    Case "T3"
                        ' Today's date is prefilled only outside correction mode, with a two-digit
                        ' year, e.g. 2024 becomes 24.
                        If vbooIspravka = False Then
                            T4.Text = Today.Day
                            T5.Text = Today.Month
                            T6.Text = Today.Year - 2000
                        End If
                        Skok(StojiNaTB)

                    Case "T4"
                        ' Day and month get only range checks here; whether the combination is a
                        ' real date is checked at T6.
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T5"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T6"
                        ' The date is built month first, e.g. day 7, month 3, year 24 gives
                        ' "3/7/24"; IsDate and DateValue parse it by the current culture, and
                        ' future dates are refused.
                        DatKal1 = T5.Text + "/" + T4.Text + "/" + T6.Text
                        If Not IsDate(DatKal1) Then Exit Sub
                        If DateValue(DatKal1) > Today Then Exit Sub
                        'Ovaj deo za slucaj da je datum kalkulacije veci od datuma fakture () upis je glup
                        T12.Text = T4.Text
                        T13.Text = T5.Text
                        T14.Text = T6.Text
                        ' T9 holds the month number by default; with vNalog = 1 the month is
                        ' padded to two digits, also in T5, and T9 becomes the week of the year
                        ' followed by the month, e.g. "1003" for week 10 in March. DatKal1 was
                        ' built before the padding.
                        T9.Text = Val(T5.Text)
                        If vNalog = 1 Then
                            If Val(T5.Text) < 10 Then T5.Text = "0" & Val(T5.Text)
                            T9.Text = DatePart("ww", DateValue(DatKal1)) & T5.Text
                        End If
                        Skok(StojiNaTB)

                    Case "T7"

                        ' The label is filled even when the code is not found, but focus moves on
                        ' only when booPostoji_cit is True.
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        VpCit()
                        lb1.Text = strNaziv_cit
                        lbKontoA.Text = strIndikator_cit
                        If booPostoji_cit <> True Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T8"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        VdCit()
                        lb4.Text = strNaziv_cit
                        If booPostoji_cit <> True Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T9"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T10"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        KomitentCit()
                        lb5.Text = strNaziv_cit
                        lb14.Text = strMesto_cit
                        ' The customer code is copied into T15 so the second customer field starts
                        ' with the same value.
                        T15.Text = T10.Text
                        If booPostoji_cit = True Then Skok(StojiNaTB)

                    Case "T11"
                        Skok(StojiNaTB)

                    Case "T12"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T13"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Skok(StojiNaTB)

                    Case "T14"
                        ' Same month-first format as T6; DatKal2 is the base date that T18 adds
                        ' days to.
                        DatKal2 = T13.Text + "/" + T12.Text + "/" + T14.Text
                        If Not IsDate(DatKal2) Then Exit Sub
                        If DateValue(DatKal2) > Today Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T15"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        KomitentCit()
                        lb5.Text = strNaziv_cit
                        lb14.Text = strMesto_cit
                        If booPostoji_cit = True Then Skok(StojiNaTB)

                    Case "T18"
                        ' T18 holds a day count added to DatKal2; e.g. "3/7/24" plus 30 gives 6
                        ' April 2024, and empty text adds 0. DatKal3 keeps month first and lb6
                        ' shows day first, built from the dd, mm and gg that danmesgod returns.
                        Dim D As Double
                        D = Val(StojiNaTB.Text)
                        Dim DDD As Date
                        DDD = DateAdd("d", D, DatKal2)
                        Dim dato As String
                        dato = DDD
                        danmesgod(dato, dd, mm, gg)
                        DDD = dato
                        DatKal3 = mm + "/" + dd + "/" + gg
                        lb6.Text = dd + "/" + mm + "/" + gg
                        Skok(StojiNaTB)

                    Case "T20" 'Konto
                        ' Unlike the numeric fields, any non-empty text is passed to KontoCit.
                        If Len(StojiNaTB.Text) < 1 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        KontoCit()
                        lb3.Text = strNaziv_cit
                        If booPostoji_cit = True Then Skok(StojiNaTB)

                    Case "T21"    'ARTIKAL
                        If Len(StojiNaTB.Text) = 0 Then Exit Sub
                        ' The article code is upper-cased before lookup and stays upper-cased in
                        ' the box.
                        StojiNaTB.Text = UCase(StojiNaTB.Text)
                        strSifra_cit = StojiNaTB.Text
                        ArtCit()
                        lb9.Text = strNaziv_cit
                        lb10.Text = vstrJm
                        lb7.Text = vintTb
                        If booPostoji_cit = True Then
                            Skok(StojiNaTB)
                            ' With vTezina 0 a second Skok skips past T22, which is cleared; the
                            ' vintTb lookup and the stock read for store T1 (PaziMag) run in
                            ' either case once the article is found.
                            If vTezina = 0 Then
                                T22.Text = ""
                                Skok(StojiNaTB)
                            End If
                            strSifra_cit = vintTb
                            TbCit()
                            lb8.Text = Zpp
                            PaziMag = Val(T1.Text)
                            CitajCenuSve()
                            lb15.Text = vStanjeSve
                        End If
                    Case "T22"
                        Izgled(StojiNaTB.Name, 3)
                        ' When vTezina is non-zero T23 becomes T22 times vTezina with three
                        ' decimals, e.g. 4 and 2.5 give "10.000"; with vTezina 0 T22 is blanked.
                        If vTezina <> 0 Then T23.Text = Format(Val(T22.Text) * vTezina, "0.000")

                        If vTezina = 0 Then StojiNaTB.Text = ""
                        Skok(StojiNaTB)

                    Case "T23"
                        ' A zero or empty value keeps focus in this box.
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        Izgled(StojiNaTB.Name, 3)
                        Skok(StojiNaTB)

                    Case "T24"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        Izgled(StojiNaTB.Name, 2)
                        StojiNaTB.BackColor = Color.White
                        Skok(StojiNaTB)

                    Case "T25"
                        ' T27 calls UPISI without moving on; boxes with no own case, such as T0,
                        ' T16, T17, T19 and T26, just move on.
                        Racun()
                        Skok(StojiNaTB)

                    Case "T27"
                        UPISI()
                    Case Else
                        Skok(StojiNaTB)

                End Select

            Case Keys.Escape
                Select Case ImePolja
                    Case "T1"
                        Me.Close()
                    Case "T20"
                        ' Escape closes the form from T1 and never goes back from T3; from T20
                        ' going back is refused when not in correction mode and a row is current.
                        If vbooIspravka = False And TekuciRed > -1 Then
                            MsgBox("Nema nazad", MsgBoxStyle.Information, _
                                                            "Uci u ispravku")
                            Exit Sub
                        Else
                            Nazad(StojiNaTB)
                        End If


                    Case Else
                        If ImePolja <> "T3" Then Nazad(StojiNaTB)
                End Select


            Case Keys.PageUp '(33)               'Page Up
                ' Paging needs a loaded document; PageUp stops at row 0, and each move refreshes
                ' Red1 and KontoStari before PrikaziZapis(0).
                If vbooPostoji = False Then Exit Sub
                If TekuciRed - 1 < 0 Then Exit Sub

                TekuciRed = TekuciRed - 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                PrikaziZapis(0)

                T1_Enter(StojiNaTB, e)

            Case Keys.PageDown '(34)             'Page Down
                If vbooPostoji = False Then Exit Sub
                ' The last valid index is BrojRedova - 1, so PageDown stops there.
                If TekuciRed + 1 >= BrojRedova Then Exit Sub
                TekuciRed = TekuciRed + 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")

                If vbooIspravka = False Then
                    If TekuciRed >= BrojRedova Then
                        BrisiFormu(21)
                        vintIndexTB.Enabled = False
                        IdiNaTxt.Enabled = True
                        IdiNaTxt.Focus()
                        Exit Sub
                    End If
                End If
                PrikaziZapis(0)
                T1_Enter(StojiNaTB, e)

            Case Keys.Home '(36)
                If vbooPostoji = False Then Exit Sub
                ' Home jumps to row 0 and End to BrojRedova - 1; both need TekuciRed to be
                ' non-negative.
                If TekuciRed < 0 Then Exit Sub
                TekuciRed = 0
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                If TekuciRed >= BrojRedova Then Exit Sub
                PrikaziZapis(0)
                T1_Enter(StojiNaTB, e)

            Case Keys.End '(35)
                If vbooPostoji = False Then Exit Sub
                If TekuciRed < 0 Then Exit Sub
                TekuciRed = BrojRedova - 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                If TekuciRed >= BrojRedova Then Exit Sub
                PrikaziZapis(0)
                T1_Enter(StojiNaTB, e)
            Case Keys.F1     'Unos n-te
                Select Case ImePolja
                    Case "T1" To PosTex
                End Select
            Case Keys.F2
                ' The current box is stored in vintIndexTB before TRAZI is called.
                vintIndexTB = StojiNaTB
                TRAZI(e)
            Case Keys.F5
                ' After Unos or Ispravka focus goes back to the box held in vintIndexTB.
                Unos()
                vintIndexTB.Focus()
            Case Keys.F6
                Ispravka()
                vintIndexTB.Focus()
            Case Keys.F8 '================================= ZOV SIFRARNIKA ================================================

                ' F8 opens the matching code-list dialog modally for T2, T7, T8, T10, T15, T20 and
                ' T21 only, then returns focus to the box saved in vintIndexTB.
                vintIndexTB = StojiNaTB
                Select Case ImePolja
                    Case "T2"
                        frmMatRac.ShowDialog()
                    Case "T7"
                        frmMatVp.ShowDialog()
                    Case "T8"
                        frmMatVd.ShowDialog()
                    Case "T10"
                        frmMatKomitent.ShowDialog()
                    Case "T15"
                        frmMatKomitent.ShowDialog()
                    Case "T20"
                        frmMatKonto.ShowDialog()
                    Case "T21"
                        frmMatArtikla.ShowDialog()
                End Select
                vintIndexTB.Focus()
            Case Keys.F10
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, _
                                         "Obavestenje")
            Case Keys.F11
                ' Deletion runs only when a document is loaded; otherwise a message is shown.
                If vbooPostoji = True Then
                    BrisiZapis()
                Else
                    MsgBox("DOKUMENAT ne postoji!", MsgBoxStyle.Information, _
                                         "Brisanje STAVKI")
                End If


            Case Keys.F12
                Select Case ImePolja
                    Case "T1" To PosTex
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Reads every row of the document for the firm, store T1 and number T2, ordered by RB, into
    ''' myTable1 and sets TekuciRed to the last row. The numbers pass through CInt(Val()), so
    ''' non-numeric text becomes 0 and a value beyond Integer range makes CInt throw.
    ''' </summary>
    Private Sub CitajPromene()

        gSQL = "SELECT * FROM RobPredRac WHERE Firma =" _
                                   & vlngSIFRA_FIRME & " AND Magacin =" _
                                   & CInt(Val(T1.Text)) & " AND BrojDokumenta =" _
                                   & CInt(Val(T2.Text)) & " ORDER BY RB"

        CitajTabelu1(myTable1, gSQL, " ")
        BrojRedova = BrojRedovaW1
        TekuciRed = BrojRedova - 1
        ' With no rows the number counts as new: Parametri runs and vbooPostoji stays False, so
        ' the T2 branch moves on with Skok.
        If BrojRedova < 1 Then
            Parametri()
            vbooPostoji = False
            Exit Sub
        End If

        vbooPostoji = True

        ' Rows found for the proposed number mean it is already taken; T2 is disabled, T1 gets
        ' focus back, and vbooPostoji stays True.
        If Val(T2.Text) = PredlozenBroj Then
            MsgBox("Ovaj broj dokumenta je vec neko zauzeo  !", MsgBoxStyle.Information, _
                                                         "Obavestenje")
            T2.Enabled = False
            T1.Enabled = True
            T1.Focus()
            Exit Sub
        End If

        ' The last row's Konto is kept in KontoStari, as the paging keys do for the row they move
        ' to.
        Red1 = myTable1.Rows(TekuciRed)
        KontoStari = Red1.Item("Konto")

        cmdNov.Enabled = True
        cmdIspravka.Enabled = True
        cmdStampa.Enabled = True
        NovToolStripMenuItem.Enabled = True
        IspraviDokumentToolStripMenuItem.Enabled = True
        StampajDokumentToolStripMenuItem.Enabled = True
        ' For a loaded document new, correction and print are enabled, but item deletion is turned
        ' off.
        BrisiStavkuToolStripMenuItem.Enabled = False

        PrikaziZapis(1)

        ' The number box is disabled and focus moves to IdiNaTxt, so the key number cannot be
        ' changed while the rows are shown.
        StojiNaTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    '================================== KeyDown DEO =============================================================================================
End Class
