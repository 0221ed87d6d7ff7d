' Keyboard handling for a data-entry form over MagOtp documents, where one KeyDown handler serves
' text boxes T0 to T28 and branches first on the key, then on the name of the box that raised it.
' Enter checks the current box, runs the matching lookup routine and moves on with Skok. Escape
' steps back with Nazad or closes the form. PageUp, PageDown, Home and End move TekuciRed through
' myTable1, which CitajPromene fills, and redraw the row with PrikaziZapis. The lookups share
' state: strSifra_cit is set before each call, then strNaziv_cit and booPostoji_cit are read back.
Imports System.Data.OleDb
Partial Public Class frmMagOtp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every branch works on StojiNaTB and ImePolja, which are captured from the sender at the
    ''' start. The T1 branch renames the box for a moment, so later branches rely on ImePolja and
    ''' not on the live Name.
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T2.KeyDown, T5.KeyDown, T4.KeyDown, T6.KeyDown, T3.KeyDown, T0.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, T10.KeyDown, T11.KeyDown, T12.KeyDown, T13.KeyDown, T14.KeyDown, T15.KeyDown, T18.KeyDown, T17.KeyDown, T16.KeyDown, T1.KeyDown, T19.KeyDown, T20.KeyDown, T21.KeyDown, T22.KeyDown, T23.KeyDown, T24.KeyDown, T25.KeyDown, T26.KeyDown, T27.KeyDown, T28.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Dim Dan As Double
        Dim Datum As Date
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' Only a code whose numeric value equals vlngSIFRA_RAC is accepted, so
                        ' "05" passes when it is 5 and any other value leaves the box unchanged.
                        If Val(StojiNaTB.Text) <> vlngSIFRA_RAC Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        MagCit()
                        Konto = Konto_mag
                        lb2.Text = strNaziv_cit
                        If booPostoji_cit Then
                            Magacin = StojiNaTB.Text
                            Skok(StojiNaTB)
                        Else
                            StojiNaTB.Focus()
                        End If
                        ' Najveca runs whether or not the lookup found a record; only the focus
                        ' choice above depends on booPostoji_cit.
                        Najveca(vTabela, Magacin)
                        ' T1_Enter runs while the box reports the name "T2", and the keyboard
                        ' arguments are passed through as its event argument. The next line
                        ' restores the name so that matching by name keeps working.
                        StojiNaTB.Name = "T2"
                        T1_Enter(StojiNaTB, e)
                        T1.Name = "T1"
                    Case "T2"
                        If Not IsNumeric(Val(T2.Text)) Then Exit Sub
                        ' The flag is cleared first so that Skok below runs only when CitajPromene
                        ' found no rows for this document number.
                        vbooPostoji = False
                        ' A zero, negative or non-numeric entry is cleared instead of being looked
                        ' up.
                        If Val(StojiNaTB.Text) > 0 Then
                            CitajPromene()
                            cmdNov.Enabled = True
                            NovToolStripMenuItem.Enabled = True
                            If vbooPostoji = False Then Skok(StojiNaTB)
                        Else
                            StojiNaTB.Text = ""
                        End If
                    Case "T3"
                        ' Outside edit mode the three date boxes are prefilled with today's date.
                        ' The year is stored minus 2000, so only its last digits remain.
                        If vbooIspravka = False Then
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
                        ' The text is built in month/day/year order from T5, T4 and T6. For
                        ' example, day 5, month 3 and year 24 give "3/5/24", which must parse as a
                        ' date and must not be after today.
                        DatKal1 = T5.Text + "/" + T4.Text + "/" + T6.Text
                        If Not IsDate(DatKal1) Then Exit Sub
                        If DateValue(DatKal1) > Today Then Exit Sub
                        ' The accepted date is copied into T12 to T14 as the default second date,
                        ' which the T14 branch checks and the T18 branch uses as its base. T9
                        ' receives the month number.
                        T12.Text = T4.Text : T13.Text = T5.Text : T14.Text = T6.Text
                        T9.Text = Val(T5.Text)
                        Skok(StojiNaTB)
                    Case "T7"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        ' strIndikator_cit is shown next to the name, and the box only advances
                        ' when the lookup sets booPostoji_cit.
                        VpCit()
                        lb1.Text = strNaziv_cit
                        lbKontoA.Text = strIndikator_cit
                        If booPostoji_cit = False Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T8"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        VdCit()
                        lb4.Text = strNaziv_cit
                        If booPostoji_cit = False Then Exit Sub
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
                        ' The code found through T10 is copied into T15, so the T15 lookup starts
                        ' from the same value.
                        T15.Text = T10.Text
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T12"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T13"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T14"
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
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T18"
                        Dan = Val(StojiNaTB.Text)
                        ' The number of days is added to DatKal2. For example, "3/5/24" plus 30
                        ' gives 4 April. danmesgod receives the text of the result together with
                        ' dd, mm and gg. Those three then build DatKal3 in month/day/year order
                        ' and lb6 in day/month/year order.
                        Datum = DateAdd("d", Dan, DatKal2)
                        Dim str As String
                        str = Datum
                        danmesgod(str, dd, mm, gg)
                        Datum = str
                        DatKal3 = mm & "/" & dd & "/" & gg
                        lb6.Text = dd & "/" & mm & "/" & gg
                        Skok(StojiNaTB)
                    Case "T19"
                        ' This box may stay at zero and still advance. When it is filled, VozacCit
                        ' is also given the numeric value of T10.
                        If Val(StojiNaTB.Text) <> 0 Then
                            strSifra_cit = StojiNaTB.Text
                            VozacCit(Val(T10.Text))
                            lblVozac.Text = strNaziv_cit
                        End If
                        Skok(StojiNaTB)
                    Case "T20"
                        If Len(StojiNaTB.Text) < 1 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text
                        KontoCit()
                        lb3.Text = strNaziv_cit
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T24"
                        If Len(StojiNaTB.Text) = 0 Then Exit Sub
                        ' The code is uppercased before the lookup, so the box shows the same form
                        ' that is searched.
                        StojiNaTB.Text = UCase(StojiNaTB.Text)
                        strSifra_cit = StojiNaTB.Text
                        ArtCit()
                        lb9.Text = strNaziv_cit
                        lb10.Text = vstrJm
                        lb7.Text = vintTb
                        If booPostoji_cit Then
                            ' Both assignments after the colon belong to the single-line If, so
                            ' T21 and T22 are zeroed only when vintTip is 0.
                            If vintTip = 0 Then T21.Text = 0 : T22.Text = 0
                            Skok(StojiNaTB)
                            ' When vTezina is 0, T25 is cleared and Skok is called a second time,
                            ' which moves past one more box.
                            If vTezina = 0 Then T25.Text = "" : Skok(StojiNaTB)
                            strSifra_cit = vintTb
                            TbCit()
                            lb8.Text = Zpp
                            ' PaziMag must hold the value of T1 before CitCenu and CitajCenuSve
                            ' run. lb15 then shows the vStanjeSve they leave behind.
                            PaziMag = Val(T1.Text)
                            CitCenu()
                            CitajCenuSve()
                            lb15.Text = vStanjeSve
                        End If
                    Case "T25"
                        Izgled(StojiNaTB.Name, 3)
                        ' With a nonzero vTezina, T26 becomes T25 times vTezina with three
                        ' decimals. For example, 4 and 2.5 give "10.000".
                        If vTezina <> 0 Then T26.Text = Format(Val(T25.Text) * vTezina, "0.000")
                        If vTezina = 0 Then StojiNaTB.Text = ""
                        Skok(StojiNaTB)
                    Case "T26"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        Izgled(StojiNaTB.Name, 3)
                        Skok(StojiNaTB)
                    Case "T27"
                        StojiNaTB.BackColor = Color.White
                        Racun()
                        Skok(StojiNaTB)
                    Case "T28"
                        Izgled(StojiNaTB.Name, 2)
                        UPISI()
                    Case Else
                        Skok(StojiNaTB)
                End Select
            Case Keys.Escape
                Select Case ImePolja
                    Case "T1"
                        Me.Close()
                    Case "T20"
                        ' Outside edit mode, once a row is current, going back from T20 is
                        ' refused. The message and Exit Sub both sit inside the single-line If.
                        If vbooIspravka = False And TekuciRed > -1 Then MsgBox("Nema nazad", MsgBoxStyle.Information, "Uci u ispravku") : Exit Sub
                        Nazad(StojiNaTB)
                    Case Else
                        ' Escape in T3 does nothing, while every other box not handled above steps
                        ' back.
                        If ImePolja <> "T3" Then Nazad(StojiNaTB) Else Exit Sub
                End Select
            Case Keys.PageUp
                ' Navigation needs a loaded document, and each move reloads KontoStari from the
                ' new row before PrikaziZapis(0) redraws the form.
                If vbooPostoji = False Then Exit Sub
                If TekuciRed - 1 < 0 Then Exit Sub
                TekuciRed = TekuciRed - 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                PrikaziZapis(0)
                T1_Enter(StojiNaTB, e)
            Case Keys.PageDown
                If vbooPostoji = False Then Exit Sub
                ' Moving past the last row is ignored, so TekuciRed stays within 0 to BrojRedova -
                ' 1.
                If TekuciRed + 1 >= BrojRedova Then Exit Sub
                TekuciRed = TekuciRed + 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                If vbooIspravka = False Then
                    If TekuciRed >= BrojRedova Then
                        BrisiFormu(24)
                        vintIndexTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
                        Exit Sub
                    End If
                End If
                PrikaziZapis(0)
                T1_Enter(StojiNaTB, e)
            Case Keys.Home
                If vbooPostoji = False Then Exit Sub
                ' A negative TekuciRed, which CitajPromene leaves when no rows were read, blocks
                ' the jump to the first row.
                If TekuciRed < 0 Then Exit Sub
                TekuciRed = 0
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                If TekuciRed >= BrojRedova Then Exit Sub
                PrikaziZapis(0)
                T1_Enter(StojiNaTB, e)
            Case Keys.End
                If vbooPostoji = False Then Exit Sub
                If TekuciRed < 0 Then Exit Sub
                ' End jumps to the last index, BrojRedova - 1.
                TekuciRed = BrojRedova - 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                If TekuciRed >= BrojRedova Then Exit Sub
                PrikaziZapis(0)
                T1_Enter(StojiNaTB, e)
            Case Keys.F1
                Select Case ImePolja
                    ' This matches by string range, so any name that sorts between "T1" and PosTex
                    ' qualifies. For example, "T10" sorts before "T2".
                    Case "T1" To PosTex
                        strSifra_cit = StojiNaTB.Text
                        ArtCit()
                        lb9.Text = strNaziv_cit
                        lb10.Text = vstrJm
                        Konto = T20.Text
                        frmGridF1.ShowDialog()
                        ' T21 to T23 are filled only when the grid dialog reports a selection.
                        ' Focus always returns to T24.
                        If SelektovanLager Then
                            T21.Text = GODINANABAVKE
                            T22.Text = BROJNABAVKE
                            T23.Text = REGALNOMESTO
                        End If
                        T24.Focus()
                End Select
            Case Keys.F2
                ' vintIndexTB records the active box before TRAZI runs with the same key event.
                vintIndexTB = StojiNaTB : TRAZI(e)
            Case Keys.F5
                Unos() : vintIndexTB.Focus()
            Case Keys.F6
                Ispravka() : vintIndexTB.Focus()
            Case Keys.F8
                ' The active box is stored so that focus returns to it after the modal lookup
                ' dialog closes.
                vintIndexTB = StojiNaTB
                Select Case ImePolja
                    Case "T2" : frmMatRac.ShowDialog()
                    Case "T7" : frmMatVp.ShowDialog()
                    Case "T8" : frmMatVd.ShowDialog()
                    Case "T10" : frmMatKomitent.ShowDialog()
                    Case "T15" : frmMatKomitent.ShowDialog()
                    ' SifraKupac is set from T10 before the dialog opens.
                    Case "T19" : SifraKupac = Val(T10.Text) : frmMatVozaca.ShowDialog()
                    Case "T20" : frmMatKonto.ShowDialog()
                    Case "T24" : frmMatArtikla.ShowDialog()
                End Select
                vintIndexTB.Focus()
            Case Keys.F10
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")
            Case Keys.F11
                ' Deletion runs only when a document is loaded; otherwise a message is shown.
                If vbooPostoji = True Then BrisiZapis() Else MsgBox("DOKUMENAT ne postoji!", MsgBoxStyle.Information, "Brisanje STAVKI")
            Case Keys.F12
                Select Case ImePolja
                    Case "T1" To PosTex
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Loads the rows of one document, selected by firm, the numeric T1 and the numeric T2, ordered
    ''' by RB, and leaves the last row current.
    ''' </summary>
    Private Sub CitajPromene()
        gSQL = "SELECT * FROM MagOtp WHERE Firma =" & vlngSIFRA_FIRME & " AND Magacin =" & CInt(Val(T1.Text)) & " AND BrojDokumenta =" & CInt(Val(T2.Text)) & " ORDER BY RB"
        CitajTabelu1(myTable1, gSQL, " ")
        ' TekuciRed becomes the last index, or -1 when nothing was read. The navigation keys
        ' depend on this.
        BrojRedova = BrojRedovaW1 : TekuciRed = BrojRedova - 1
        If BrojRedova < 1 Then
            ' An empty result calls Parametri and marks the document as absent, which disables the
            ' navigation keys.
            Parametri()
            vbooPostoji = False
        Else
            vbooPostoji = True
            ' If the rows found belong to the number in PredlozenBroj, the user is warned and sent
            ' back to T1. vbooPostoji stays True in that case.
            If Val(T2.Text) = PredlozenBroj Then
                MsgBox("Ovaj broj dokumenta je vec neko zauzeo  !", MsgBoxStyle.Information, "Obavestenje")
                T2.Enabled = False : T1.Enabled = True : T1.Focus() : Exit Sub
            End If
            Red1 = myTable1.Rows(TekuciRed)
            KontoStari = Red1.Item("Konto")
            cmdNov.Enabled = True : cmdIspravka.Enabled = True : cmdStampa.Enabled = True
            NovToolStripMenuItem.Enabled = True : IspraviDokumentToolStripMenuItem.Enabled = True : StampajDokumentToolStripMenuItem.Enabled = True
            BrisiStavkuToolStripMenuItem.Enabled = False
            ' The last row is displayed. The number box is then locked and focus moves to
            ' IdiNaTxt, while the menu item for deleting an item stays disabled.
            PrikaziZapis(1)
            StojiNaTB.Enabled = False
            IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
        End If
    End Sub

End Class
