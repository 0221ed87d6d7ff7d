''' <summary>
''' Runs a keyboard-driven entry form for RobPopis documents. Each document is a set of rows keyed
''' by firm, Magacin and BrojDokumenta. Every row repeats the header fields (date, Vp, Vd, Nalog,
''' Konto) and holds one counted article with its price and its surplus or shortage. Enter on a
''' TextBox validates it and calls Skok to move on, so the header is filled from T1 to T10 and the
''' item from T11 to T13, where Enter saves through UPISI and UpisiZapis. The fields Red1,
''' TekuciRed, BrojRedova, vbooPostoji and vbooIspravka are shared by every handler: CitajPromene
''' loads the document and sets them, PrikaziZapis shows Red1, and PageUp, PageDown, Home, End and
''' grid double-clicks move TekuciRed. F5 (Unos) and F6 (Ispravka) switch between adding rows and
''' editing or deleting the shown row, and the form's back colour marks the mode.
''' </summary>
Public Class frmRobPopis
    ''' <summary>
    ''' Rows of the open document, filled by CitajTabelu1 in CitajPromene, bound to DataGridView1 by
    ''' NalogGrid and written back with myAdapter1.Update.
    ''' </summary>
    Dim myTable1 As New DataTable                  ' 1
    ''' <summary>
    ''' Receives the MagStanje lookup made by CitajS.
    ''' </summary>
    Dim myTableS As New DataTable
    ''' <summary>
    ''' Row currently shown. In entry mode UpisiZapis replaces it with a new row; in edit mode it is
    ''' the existing row that gets overwritten or deleted.
    ''' </summary>
    Dim Red1 As DataRow                            ' 1.RED MATRICA
    ''' <summary>
    ''' DatKal1 holds the month/day/year string checked at T6, and UpisiZapis parses it again when
    ''' saving.
    ''' </summary>
    Dim DatKal1, DatKal2, DatKal3 As String
    Dim RadnaCena, Taksa, Zavisni, BFV, Rabat, NFV, FZU As Double
    Dim IznosP1, IznosP2, IznosP3, IznosP4, Porezi, NV As Double
    ''' <summary>
    ''' VpVrednost is computed on Enter in T13, feeds Provera and is saved as BrutoVrednost.
    ''' </summary>
    Dim Marza, VBP, VpCena, VpVrednost As Double
    ''' <summary>
    ''' vbooIspravka is True in edit mode (F6) and False in entry mode; vbooPostoji is True once the
    ''' open document has at least one row.
    ''' </summary>
    Dim vbooIspravka, vbooPostoji As Boolean
    ''' <summary>
    ''' BrojRedova counts rows in myTable1; TekuciRed indexes the row in Red1 and the grid
    ''' selection, and is -1 when the table is empty.
    ''' </summary>
    Dim BrojRedova, TekuciRed As Integer
    Dim gSQL As String
    ''' <summary>
    ''' Book stock read by CitajS, stored in the Izlaz column on save.
    ''' </summary>
    Dim StanjeKnjige As Single
    ''' <summary>
    ''' Keeps the starting back colour so Unos and cmdNov can undo the PaleGoldenrod that Ispravka
    ''' sets.
    ''' </summary>
    Dim BOJA As System.Drawing.Color


    Private Sub frmRobPopis_Load(ByVal sender As Object, _
       ByVal e As System.EventArgs) Handles MyBase.Load
        ' vintIndexTB is the field that Activated focuses, so the first activation lands on T1.
        vintIndexTB = T1
        T0.Text = vlngSIFRA_FIRME
        T1.Text = Magacin
        lbl0.Text = vstrIME_FIRME
        BOJA = Me.BackColor
        cmdStampa.Enabled = False
        cmdIspravka.Enabled = False
        cmdNov.Enabled = False
        cmdIspravkaZaglavlja.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs on every activation and points the shared globals (form, table names, first and last
    ''' item fields) back at this form. When vIspravkaGrid was set elsewhere, it opens document
    ''' vBrojDokumenta directly.
    ''' </summary>
    Private Sub frmRobPopis_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        NazivForme = Me
        vTabela = "RobPopis"
        vTabelaP = "RobPopis"
        IdiNaTxt = T11
        PosTxt = T13
        If vIspravkaGrid = True Then
            T0.Text = vlngSIFRA_FIRME
            lbl0.Text = vstrIME_FIRME
            T1.Text = vlngSIFRA_RAC
            strSifra_cit = T1.Text : MagCit()
            lbl2.Text = strNaziv_cit
            ' PredlozenBroj is zeroed so CitajPromene does not treat the opened number as one
            ' taken by someone else.
            T2.Text = vBrojDokumenta : PredlozenBroj = 0
            CitajPromene()
            T10.Text = KontoStari
            lblHELP.Text = TipkeUnos
            ' Clearing the flag stops later activations from reloading the document.
            vIspravkaGrid = False
            vintIndexTB = IdiNaTxt
        End If
        vintIndexTB.Focus()
    End Sub

    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As _
        System.Windows.Forms.KeyEventArgs) Handles _
        T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown, T5.KeyDown, _
        T6.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, T10.KeyDown, _
        T11.KeyDown, T12.KeyDown, T13.KeyDown, T14.KeyDown, T15.KeyDown

        ' StojiNaTB and imePolja are shared with the KeyPress filter and the other helpers, so
        ' they are set before any key is handled.
        StojiNaTB = CType(sender, System.Windows.Forms.TextBox)
        imePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case imePolja
                    Case "T1"
                        ' Only the code equal to vlngSIFRA_RAC is accepted; any other value leaves
                        ' the field unchanged.
                        If Val(StojiNaTB.Text) <> vlngSIFRA_RAC Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : MagCit()
                        lbl2.Text = strNaziv_cit
                        If booPostoji_cit = True Then Magacin = StojiNaTB.Text : Skok(StojiNaTB) Else StojiNaTB.Focus()
                        Najveca(vTabela, Magacin)
                        StojiNaTB.Name = "T2"
                        T1_Enter(StojiNaTB, e)
                    Case "T2"
                        If Not IsNumeric(Val(T1.Text)) Then Exit Sub
                        vbooPostoji = False
                        ' A positive number loads that document. If rows exist, CitajPromene moves
                        ' focus to T11; if none exist, vbooPostoji stays False and Skok moves on
                        ' to the header. Zero or a blank clears the field.
                        If Val(StojiNaTB.Text) > 0 Then
                            CitajPromene()
                            cmdNov.Enabled = True
                            If vbooPostoji = False Then Skok(StojiNaTB)
                        Else : StojiNaTB.Text = ""
                        End If
                    ' Only entry mode prefills today's date with a two-digit year; edit mode keeps
                    ' the date shown from the row.
                    Case "T3" : If vbooIspravka = False Then _
                        T4.Text = Today.Day : T5.Text = Today.Month : T6.Text = Today.Year - 2000
                        Skok(StojiNaTB)
                    ' T4 and T5 only check day and month ranges; whether the combination is a real
                    ' date is left to the T6 step.
                    Case "T4" : If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T5" : If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Skok(StojiNaTB)
                    ' The date is built as month/day/year and parsed by IsDate under the current
                    ' culture. For example 2/31/24 fails and stays on T6, and a future date is
                    ' also refused.
                    Case "T6" : DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
                        If Not IsDate(DatKal1) Then Exit Sub
                        If DateValue(DatKal1) > Today Then Exit Sub
                        ' The Nalog field T9 is prefilled with the month number.
                        T9.Text = Val(T5.Text) : Skok(StojiNaTB)
                    ' The code must exist: VpCit sets booPostoji_cit and strNaziv_cit, and focus
                    ' advances only when it is found. T8 works the same way with VdCit.
                    Case "T7" : If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : VpCit() : lbl1.Text = strNaziv_cit
                        If booPostoji_cit = False Then Exit Sub Else : Skok(StojiNaTB)
                    Case "T8" : If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : VdCit() : lbl4.Text = strNaziv_cit
                        If booPostoji_cit = False Then Exit Sub Else : Skok(StojiNaTB)
                    Case "T9" : If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        Skok(StojiNaTB)
                    ' Any non-empty text is looked up with KontoCit, and focus moves only for a
                    ' known Konto.
                    Case "T10" : If Len(StojiNaTB.Text) < 1 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : KontoCit() : lbl3.Text = strNaziv_cit
                        If booPostoji_cit = True Then Skok(StojiNaTB)
                    Case "T11" : If Len(StojiNaTB.Text) = 0 Then Exit Sub
                        ' The article code is upper-cased before ArtCit. ArtCit supplies vstrJm
                        ' and vintTb, and vintTb is then passed to TbCit as its code.
                        StojiNaTB.Text = UCase(StojiNaTB.Text)
                        strSifra_cit = StojiNaTB.Text : ArtCit()
                        lbl9.Text = strNaziv_cit : lbl10.Text = vstrJm : strSifra_cit = vintTb : TbCit()
                        ' Only a found article moves on, and CitajS then fills the price and book
                        ' stock for it.
                        If booPostoji_cit = True Then : Skok(StojiNaTB) : CitajS()
                        End If
                    Case "T12"
                        ' Counted quantity T12 is compared with book stock lblKnjige. Counted 12
                        ' against book 10 puts 2 in T14 and blanks T15; counted 8 puts 2 in T15;
                        ' equal values put 0 in T15.
                        If Val(T12.Text) - Val(lblKnjige.Text) > 0 Then
                            T14.Text = Val(T12.Text) - Val(lblKnjige.Text)
                            T15.Text = ""
                        Else
                            T15.Text = Val(lblKnjige.Text) - Val(T12.Text)
                            T14.Text = ""
                        End If
                        Izgled(StojiNaTB.Name, 3) : Skok(StojiNaTB)
                    ' Enter on the price computes the value and saves the item through UPISI.
                    Case "T13"
                        Izgled(StojiNaTB.Name, 2) : StojiNaTB.BackColor = Color.White
                        IznosP1 = 0 : IznosP2 = 0 : IznosP3 = 0 : IznosP4 = 0
                        ' Tax amounts are split only for MP; every other kind saves the four
                        ' amounts as the zeros set just above.
                        ' Value is counted quantity times price, rounded to two decimals away from
                        ' zero, so 0.5 × 0.25 = 0.125 becomes 0.13.
                        VpVrednost = Math.Round(Val(T12.Text) * Val(T13.Text), 2, MidpointRounding.AwayFromZero)
                        If vRacInd1 = "MP" Then Provera()
                        UPISI()
                    Case Else : Skok(StojiNaTB)
                End Select

            ' Escape steps back one field through Nazad. T1 closes the form, T2 closes it only in
            ' edit mode, T10 goes back only in edit mode, and T3 never goes back.
            Case Keys.Escape
                Select Case imePolja
                    Case "T1" : Me.Close()
                    Case "T2" : If vbooIspravka = True Then Me.Close() Else : Nazad(StojiNaTB)
                    Case "T10" : If vbooIspravka = Not True Then MsgBox("Nema nazad", _
                                    MsgBoxStyle.Information, "Uci u ispravku") : Exit Sub Else : Nazad(StojiNaTB)
                    Case Else : If imePolja <> "T3" Then Nazad(StojiNaTB)
                End Select

            ' Shows the row at TekuciRed and then steps the index back, stopping at 0. With
            ' TekuciRed 3, PageUp shows row 3 and leaves 2.
            Case Keys.PageUp  ' Pre
                If vbooPostoji = False Then Exit Sub
                If TekuciRed - 1 < -1 Then Exit Sub
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                PrikaziZapis(0)
                If TekuciRed - 1 > -1 Then TekuciRed = TekuciRed - 1
                T1_Enter(StojiNaTB, e)

            ' Moves forward one row and shows it, stopping at the last row (BrojRedova - 1).
            Case Keys.PageDown  ' Sledeci
                If vbooPostoji = False Then Exit Sub
                If TekuciRed + 1 >= BrojRedova Then Exit Sub
                TekuciRed = TekuciRed + 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                If vbooIspravka Then GoTo 40
                If TekuciRed >= BrojRedova Then BrisiFormu(11) : vintIndexTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus() : Exit Sub
40:             PrikaziZapis(0)
                T1_Enter(StojiNaTB, e)

            ' Home shows row 0 and End shows row BrojRedova - 1; both need a loaded document.
            Case Keys.Home  ' PRVI
                If vbooPostoji = False Then Exit Sub
                If TekuciRed < 0 Then Exit Sub
                TekuciRed = 0 : Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                If TekuciRed >= BrojRedova Then Exit Sub
                PrikaziZapis(0) : T1_Enter(StojiNaTB, e)

            Case Keys.End  ' POSLEDNJI
                If vbooPostoji = False Then Exit Sub
                If TekuciRed < 0 Then Exit Sub
                TekuciRed = BrojRedova - 1 : Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                If TekuciRed >= BrojRedova Then Exit Sub
                PrikaziZapis(0) : T1_Enter(StojiNaTB, e)

            Case Keys.F1
                If imePolja >= "T1" And imePolja <= PosTex Then
                Else : End If

            ' Opens the lookup grid for the focused field through TRAZI.
            Case Keys.F2  'NALAZENJE
                vintIndexTB = StojiNaTB
                TRAZI(e)

            Case Keys.F5 'UNOS
                Unos()
                vintIndexTB.Focus()

            Case Keys.F6 'ISPRAVKA
                Ispravka()
                vintIndexTB.Focus()

            ' Opens the master-data form behind the focused code field, then returns focus to the
            ' field that was active.
            Case Keys.F8  'FORMA ZA UNOS  
                vintIndexTB = StojiNaTB
                Select Case imePolja
                    Case "T1" : frmMatRac.ShowDialog()
                    Case "T7" : frmMatVp.ShowDialog()
                    Case "T8" : frmMatVd.ShowDialog()
                    Case "T10" : frmMatKonto.ShowDialog()
                    Case "T11" : frmMatArtikla.ShowDialog()
                End Select
                vintIndexTB.Focus()

            Case Keys.F10  'Prekid
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")

            ' F11 only reaches BrisiZapis for a loaded document, and BrisiZapis also requires edit
            ' mode.
            Case Keys.F11 ' Brisanje 
                If vbooPostoji Then : BrisiZapis()
                Else : MsgBox("Popis ne postoji!", MsgBoxStyle.Information, "Brisanje popisa")
                End If

            Case Keys.F12
                If imePolja >= "T1" And imePolja <= PosTex Then
                Else : End If
        End Select
    End Sub

    Private Sub CitajPromene()
        ' Loads every row of the document for this firm, Magacin T1 and number T2 in RB order.
        ' Text is converted with CInt(Val()) so only numbers reach the SQL.
        gSQL = "SELECT * FROM RobPopis WHERE Firma =" & vlngSIFRA_FIRME & " AND Magacin =" & CInt(Val(T1.Text)) & _
               " AND BrojDokumenta =" & CInt(Val(T2.Text)) & " ORDER BY RB"
        CitajTabelu1(myTable1, gSQL, " ")
        BrojRedova = BrojRedovaW1
        ' TekuciRed starts on the last row.
        TekuciRed = BrojRedova - 1
        ' No rows means a new document: Parametri prefills header defaults and vbooPostoji stays
        ' False.
        If BrojRedova < 1 Then Parametri() : vbooPostoji = False : Exit Sub
        vbooPostoji = True
        'Ako danas postoji nov popis pa neko istovremeno preda isti broj.
        If Val(T2.Text) = PredlozenBroj Then
            MsgBox("Ovaj broj dokumenta je vec neko zauzeo  !", MsgBoxStyle.Information, "Obavestenje")
            T2.Enabled = False : T1.Enabled = True : T1.Focus() : Exit Sub
        End If
        Red1 = myTable1.Rows(TekuciRed)
        KontoStari = Red1.Item("Konto")
        cmdNov.Enabled = True : cmdIspravka.Enabled = True : cmdStampa.Enabled = True
        ' PrikaziZapis(1) shows the header of the last row but blanks the item fields, so the next
        ' Enter adds a new item.
        PrikaziZapis(1)
        StojiNaTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' Copies Red1 to the fields. In entry mode the header is refreshed from the row too; in edit
    ''' mode typed header values are kept. q = 0 shows the item, any other value blanks it. Any
    ''' exception shows its message and closes the form.
    ''' </summary>
    Private Sub PrikaziZapis(ByVal q As Integer)
        If vbooPostoji = False Then Exit Sub
        Try
            With Red1
                If vbooIspravka = Not True Then
                    ' danmesgod splits the stored date into dd, mm and gg for T4, T5 and T6.
                    danmesgod(.Item("DatDokumenta"), dd, mm, gg)
                    DatKal1 = Red1.Item("DatDokumenta")
                    T4.Text = dd : T5.Text = mm : T6.Text = gg
                    T3.Text = Red1.Item("BrojDokDrugi").ToString
                    T10.Text = .Item("Konto") : strIndikator_cit = ""
                    strSifra_cit = T10.Text : KontoCit() : lbl3.Text = strNaziv_cit
                    T8.Text = .Item("Vd")
                    strSifra_cit = T8.Text : VdCit() : lbl4.Text = strNaziv_cit
                    T9.Text = .Item("Nalog")
                    T7.Text = .Item("Vp") : strSifra_cit = T7.Text : VpCit()

                    lbl1.Text = strNaziv_cit
                End If
                If q = 0 Then
                    T11.Text = .Item("SifArtikla") : strSifra_cit = T11.Text : ArtCit() : lbl9.Text = strNaziv_cit
                    lbl10.Text = vstrJm
                    ' Ulaz holds the counted quantity and Izlaz the book stock saved by
                    ' UpisiZapis, which is why Izlaz goes to lblKnjige.
                    T12.Text = .Item("Ulaz") : Izgled("T12", 3)
                    lblKnjige.Text = .Item("Izlaz") : Izgled("lblKnjige", 2)
                    T13.Text = .Item("Cena") : Izgled("T13", 3)
                    T14.Text = .Item("Dug") : Izgled("T14", 2)
                    T15.Text = .Item("Pot") : Izgled("T15", 3)
                Else
                    T11.Text = ""
                    T12.Text = ""
                    T13.Text = ""
                    T14.Text = ""
                    T14.Text = ""
                    T15.Text = ""
                End If
            End With

        Catch ex As Exception
            vIspravkaGrid = False
            MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, _
            MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Me.Close()
        Finally
        End Try
50:     LabelRK.Text = BrojRedova
        NalogGrid()
    End Sub

    ''' <summary>
    ''' Backs the tax-free base out of VpVrednost less Taksa using the sum of the four rates, then
    ''' applies each rate to that base. VpVrednost 120 with pp(1) = 20 and the others 0 gives VBP =
    ''' 120 / 1.2 = 100 and IznosP1 = 20. A firm with vstrPDV_FIRME "NE" gets four zeros.
    ''' </summary>
    Private Sub Provera()
        If vstrPDV_FIRME = "NE" Then
            IznosP1 = 0 : IznosP2 = 0 : IznosP3 = 0 : IznosP4 = 0
        Else
            VBP = Math.Round((VpVrednost - Taksa) / ((100 + (pp(1) + pp(2) + pp(3) + pp(4))) / 100), 2, MidpointRounding.AwayFromZero)
            IznosP1 = Math.Round(VBP * pp(1) / 100, 2, MidpointRounding.AwayFromZero)
            IznosP2 = Math.Round(VBP * pp(2) / 100, 2, MidpointRounding.AwayFromZero)
            IznosP3 = Math.Round(VBP * pp(3) / 100, 2, MidpointRounding.AwayFromZero)
            IznosP4 = Math.Round(VBP * pp(4) / 100, 2, MidpointRounding.AwayFromZero)
            Porezi = 0
        End If
    End Sub
    ''' <summary>
    ''' In edit mode with no loaded document nothing is saved. Otherwise the row is written, focus
    ''' returns to T11, and in entry mode BrisiFormu(11) and the label resets clear the item for the
    ''' next article.
    ''' </summary>
    Private Sub UPISI()
        If vbooIspravka = True And vbooPostoji = False Then
            MsgBox("Promenite MOD F5/F6 !", MsgBoxStyle.Information, "Upisivanje stavke") : Exit Sub
        Else
            UpisiZapis() : PosTxt.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
            If vbooIspravka = Not True Then BrisiFormu(11) : lbl9.Text = "" : lbl10.Text = "" : lblKnjige.Text = ""
        End If
    End Sub

    Private Sub UpisiZapis()
        PromDok = False
        ' For a new document that uses the proposed number, Najveca is asked again right before
        ' saving. If PredlozenBroj then differs from T2, PromDok makes the user get the
        ' PromenaDokumenta notice after the save.
        If vbooPostoji = False Then 'NIJE TRAZENO
            If PredlozenBroj = Val(T2.Text) Then 'KORISCEN PREDLOZENI BROJ
                Najveca(vTabela, Magacin)
                If PredlozenBroj <> Val(T2.Text) Then PromDok = True
            End If
        End If
        ' Only entry mode creates a row; edit mode overwrites Red1 in place, so its keys and RB
        ' stay the same.
        If vbooIspravka = Not True Then Red1 = myTable1.NewRow()  ' AKO SE MENJA DOKUMENAT NE TREBA NOV RED
        With Red1
            If vbooIspravka = Not True Then
                .Item("Firma") = vlngSIFRA_FIRME
                .Item("Magacin") = Val(T1.Text)
                .Item("BrojDokumenta") = Val(T2.Text)
                ' NajveciRB supplies the next RB for this Magacin and number, which keeps the
                ' ORDER BY RB load in order of entry.
                NajveciRB(vTabela, Magacin, Val(T2.Text)) : .Item("RB") = NajRB
                cmdIspravka.Enabled = True
                cmdStampa.Enabled = True
            End If
            ' DatKal1 comes from the T6 step or, in entry mode, from PrikaziZapis, so it always
            ' holds the last date shown or typed.
            .Item("DatDokumenta") = DateValue(DatKal1)
            .Item("BrojDokDrugi") = T3.Text & " "

            .Item("Konto") = T10.Text

            .Item("Vd") = Val(T8.Text)
            .Item("Nalog") = Val(T9.Text)
            .Item("Vp") = Val(T7.Text)
            .Item("SifKomitenta") = 0
            .Item("IndPor") = 0
            .Item("Sifarnik") = vlngSifarnik

            .Item("SifArtikla") = T11.Text
            .Item("Tb") = vintTb
            .Item("SifraPoreza1") = po(1)
            .Item("Por1") = pp(1)
            .Item("Por1Iznos") = IznosP1
            .Item("SifraPoreza2") = po(2)
            .Item("Por2") = pp(2)
            .Item("Por2Iznos") = IznosP2
            .Item("SifraPoreza3") = po(3)
            .Item("Por3") = pp(3)
            .Item("Por3Iznos") = IznosP3
            .Item("SifraPoreza4") = po(4)
            .Item("Por4") = pp(4)
            .Item("Por4Iznos") = IznosP4
            .Item("BrutoVrednost") = VpVrednost
            .Item("Indik") = 0
            .Item("Ulaz") = Val(T12.Text)
            ' Izlaz here is the book stock found by CitajS, not an outflow; PrikaziZapis reads it
            ' back into lblKnjige.
            .Item("Izlaz") = StanjeKnjige
            .Item("Cena") = Val(T13.Text)
            .Item("Dug") = Val(T14.Text)
            .Item("Pot") = Val(T15.Text)
            .Item("DatumS") = Now
            .Item("Korisnik") = vstrKORISNIK
            .Item("NazivTabele") = vTabela
        End With
        ' Count and index grow only for an added row, so TekuciRed points at the new row when
        ' NalogGrid selects it.
        If vbooIspravka = Not True Then myTable1.Rows.Add(Red1)
        If vbooIspravka = Not True Then BrojRedova = BrojRedova + 1 : TekuciRed = TekuciRed + 1
        ' One Update call sends every pending insert, change and delete in myTable1.
        myAdapter1.Update(myTable1)
        LabelRK.Text = BrojRedova
        ' After the first save the document exists, which unlocks F6 and F11.
        vbooPostoji = True
        NalogGrid()
        If PromDok = True Then MsgBox(PromenaDokumenta, MsgBoxStyle.Information, "Obavestenje")
    End Sub

    ''' <summary>
    ''' Deletes the shown row, but only in edit mode with a loaded document; in any other state it
    ''' just shows a message.
    ''' </summary>
    Private Sub BrisiZapis()
        If vbooIspravka = True And vbooPostoji = True Then
            ' Delete marks the row and Update removes it from the database; the adapter then
            ' accepts the change, so the row also leaves myTable1.
            Red1.Delete() : myAdapter1.Update(myTable1) : BrojRedova = BrojRedova - 1
            ' The only row is gone, so the form returns to the new-document state with T1 focused.
            If BrojRedova = 0 Then 'Obrisao je prethodno poslednji zapis (jedini)
                BrisiFormu(2) : Unos() : cmdStampa.Enabled = False : cmdIspravka.Enabled = False : cmdNov.Enabled = False : cmdIspravkaZaglavlja.Enabled = False : StojiNaTB.Enabled = False : T1.Enabled = True : T1.Focus() : Exit Sub
            Else
                ' Shows the previous row; at index 0 it stays on 0, which is now the former second
                ' row.
                If TekuciRed > 0 Then TekuciRed = TekuciRed - 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                PrikaziZapis(0) : Exit Sub
            End If
        ElseIf vbooIspravka = Not True Then : MsgBox("Predjite u MOD ZA ISPRAVKU I BRISANJE. Pritisnite F6 !", _
             MsgBoxStyle.Information, "Brisanje stavke") : Exit Sub
        ElseIf vbooPostoji = Not True Then : MsgBox("Dokument (STAVKA) ne postoji !", MsgBoxStyle.Information, "Brisanje stavke")
        End If
    End Sub

    Private Sub CitajS()
        Dim UslovS As String
        ' Quotes in Konto and the article code are doubled so the values stay inside the SQL
        ' literals.
        UslovS = "SELECT * FROM MagStanje WHERE Firma  = " & vlngSIFRA_FIRME & " And Magacin =" & vlngSIFRA_RAC & _
                 " And Konto ='" & Replace(T10.Text, "'", "''") & "' And SifArtikla ='" & Replace(T11.Text, "'", "''") & "'"
        CitajTabelu(myTableS, UslovS, " ")
        ' Takes the price and book stock from RedW as filled by CitajTabelu. Ulaz 50 and Izlaz 35
        ' give a book stock of 15; with no stock row the book stock is 0 and T13 keeps its text.
        If BrojRedovaW > 0 Then
            T13.Text = RedW.Item("Cena")
            StanjeKnjige = RedW.Item("Ulaz") - RedW.Item("Izlaz")
            lblKnjige.Text = StanjeKnjige
        Else : StanjeKnjige = 0
            lblKnjige.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the grid and selects and scrolls to TekuciRed, so TekuciRed must be a valid row
    ''' index.
    ''' </summary>
    Private Sub NalogGrid()
        DataGridView1.DataSource = myTable1
        DataGridView1.ClearSelection()
        DataGridView1.Rows(TekuciRed).Selected = True
        DataGridView1.FirstDisplayedScrollingRowIndex = TekuciRed
    End Sub

    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As _
        System.Windows.Forms.KeyPressEventArgs) Handles _
        T1.KeyPress, T2.KeyPress, T3.KeyPress, T4.KeyPress, _
         T5.KeyPress, T6.KeyPress, T7.KeyPress, T8.KeyPress, T9.KeyPress, _
         T10.KeyPress, T11.KeyPress, _
         T13.KeyPress, T14.KeyPress, _
         T12.KeyPress, T15.KeyPress

        ' KeyDown runs before KeyPress, so imePolja already names this field. Backspace always
        ' passes and '[' is always blocked.
        If e.KeyChar = ChrW(Keys.Back) Then Exit Sub
        If e.KeyChar = "[" Then e.KeyChar = ChrW(0)
        ' Code, number and date fields take digits only; T10 has no filter.
        If imePolja = "T1" Or imePolja = "T2" Or imePolja = "T2" Or imePolja = "T3" Or imePolja = "T4" Or _
            imePolja = "T5" Or imePolja = "T6" Or imePolja = "T7" Or imePolja = "T8" Or imePolja = "T9" _
            Or imePolja = "T11" Then
            strCeliBrojevi = "0123456789"
            If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = CChar(ChrW(0))
        End If
        'strBrojeviTacka
        If imePolja = "T13" Then
            strCeliBrojevi = ".0123456789"
            If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = CChar(ChrW(0))
        End If
        'Minuseva
        If imePolja = "T12" Or imePolja = "T14" Or imePolja = "T15" Then
            strCeliBrojevi = "-.0123456789"
            If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = CChar(ChrW(0))
        End If
    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        T13.Enter, _
        T9.Enter, T1.Enter, T2.Enter, T3.Enter, T4.Enter, T5.Enter, _
        T6.Enter, T7.Enter, T8.Enter, T10.Enter, T11.Enter, T12.Enter, _
        T14.Enter, T15.Enter

        StojiNaTB = CType(sender, System.Windows.Forms.TextBox)
        ' Selecting all the text lets the next keystroke replace the old value.
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        T1.Leave, _
        T2.Leave, _
        T3.Leave, T4.Leave, T5.Leave, T6.Leave, T7.Leave, _
        T8.Leave, T9.Leave, T10.Leave, T11.Leave, T12.Leave, _
        T13.Leave, _
        T14.Leave, T15.Leave
        StojiNaTB.BackColor = Color.White
        ' Remembers the last field left, which F5, F6, F8 and Activated use to give focus back.
        vintIndexTB = StojiNaTB
    End Sub

    Private Sub cmdIspravka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravka.Click
        Ispravka()
    End Sub

    ''' <summary>
    ''' Enters edit mode on the last row and paints the form PaleGoldenrod; it refuses with a
    ''' message when no document is loaded.
    ''' </summary>
    Private Sub Ispravka()
        If vbooPostoji = False Then MsgBox("STAVKA ne postoji i zato ne mozete uci u MOD ZA ISPRAVKU I BRISANJE !", _
                 MsgBoxStyle.Information, "Unosenje dokumenata") : vintIndexTB.Focus() : Exit Sub
        vbooIspravka = True : cmdUnos.Enabled = True : cmdIspravka.Enabled = False : cmdIspravkaZaglavlja.Enabled = True : lblHELP.Text = TipkeIspravka
        Me.BackColor = Color.PaleGoldenrod
        If vbooPostoji = True Then
            TekuciRed = BrojRedova - 1
            Red1 = myTable1.Rows(TekuciRed)
            KontoStari = Red1.Item("Konto")
            PrikaziZapis(0)
        End If
        StojiNaTB.BackColor = Color.White : StojiNaTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' Copies the header fields to every row of the document and saves them all in one Update; it
    ''' works only in edit mode.
    ''' </summary>
    Private Sub cmdIspravkaZaglavlja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravkaZaglavlja.Click
        If vbooPostoji = False Then Exit Sub
        If vbooIspravka = Not True Then Exit Sub
        For q = 0 To BrojRedova - 1
            Red1 = myTable1.Rows(q)
            With Red1
                DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
                ' The date string is the same on every pass, so a bad date stops on the first pass
                ' before any row changes.
                If Not IsDate(DatKal1) Then Exit Sub
                .Item("DatDokumenta") = DateValue(DatKal1)
                .Item("BrojDokDrugi") = Val(T3.Text)
                .Item("Vd") = Val(T8.Text)
                .Item("Nalog") = Val(T9.Text)
                .Item("Vp") = Val(T7.Text)
            End With
        Next q
        myAdapter1.Update(myTable1)
        NalogGrid()
        vintIndexTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
    End Sub

    Private Sub cmdUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnos.Click
        cmdIspravkaZaglavlja.Enabled = False
        Unos()
    End Sub

    ''' <summary>
    ''' Returns to entry mode with the original colour and clears the fields through BrisiFormu(11).
    ''' </summary>
    Private Sub Unos()
        vbooIspravka = False : cmdIspravka.Enabled = True : cmdUnos.Enabled = False : lblHELP.Text = TipkeUnos
        Me.BackColor = BOJA
        BrisiFormu(11)        'Brise sva polja i redove iz grida - predaje polja 0
        vintIndexTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
    End Sub

    Private Sub cmdNov_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNov.Click
        ' Resets every mode flag and button so the next document starts from T1, and Najveca
        ' proposes its number.
        vIspravkaGrid = False : vbooPostoji = False : vbooIspravka = False : cmdIspravka.Enabled = False : cmdIspravkaZaglavlja.Enabled = False : cmdUnos.Enabled = False : cmdNov.Enabled = False : cmdStampa.Enabled = False
        Me.BackColor = BOJA : lblHELP.Text = TipkeUnos
        BrisiFormu(2)        'Brise sva polja i redove iz grida - predaje polja 0
        lbl9.Text = ""
        lbl10.Text = ""
        lblKnjige.Text = ""
        T1.Enabled = True : T1.Focus() : vintIndexTB.Enabled = False
        Najveca(vTabela, Magacin)
    End Sub
    Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click
        StampaIzGrida = False : DugmeUGridu = True
        ' The print form reads the document number and mode from these globals.
        ZadatBroj = Val(T2.Text)

        frmRobStampaDok.ShowDialog()
        StojiNaTB.Enabled = False
        T11.Enabled = True
        T11.Focus()
    End Sub

    ''' <summary>
    ''' Fills header defaults from the RobParametri row whose Posao equals vTabela; Magacin and
    ''' Konto come from globals.
    ''' </summary>
    Private Sub Parametri()
        Dim tableS As New DataTable
        strSQL = "SELECT * FROM RobParametri WHERE Posao = '" & vTabela & "'"
        CitajTabelu(tableS, strSQL, " ")
        If BrojRedovaW > 0 Then
            T1.Text = Magacin
            T7.Text = RedW.Item("VP")
            T8.Text = RedW.Item("VD")
            T10.Text = Konto
        End If
    End Sub

    Private Sub T7_MouseDoubleClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles T8.MouseDoubleClick, T7.MouseDoubleClick, _
                 T10.MouseDoubleClick, _
                     T11.MouseDoubleClick, T1.MouseDoubleClick
        ' vintIndexTB gets the field that had focus before StojiNaTB is switched to the
        ' double-clicked box.
        vintIndexTB = StojiNaTB
        StojiNaTB = CType(sender, System.Windows.Forms.TextBox)
        imePolja = StojiNaTB.Name
        TRAZI(e)
    End Sub

    ''' <summary>
    ''' Prepares the shared lookup globals (query, sort column, FirmaDod filter) for frmGridF2. The
    ''' chosen code is copied in only when the user picked one, and the field is then reselected.
    ''' </summary>
    Private Sub TRAZI(ByVal e As System.EventArgs)
        Select Case imePolja
            Case "T1"
                IzabranaSifra = "" : strRedosled = "Naziv" : FirmaDod = CStr(vlngSIFRA_FIRME)
                strSQL = "SELECT Sifra, Naziv, VRac FROM MatRac" : frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)
            Case "T7"
                IzabranaSifra = "" : strRedosled = "Naziv" : FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatVp" : frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)
            Case "T8"
                IzabranaSifra = "" : strRedosled = "Naziv" : FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatVd" : frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)
            Case "T10"
                IzabranaSifra = "" : strRedosled = "Naziv" : FirmaDod = CStr(99999999)
                strSQL = "SELECT Sifra, Naziv FROM MatKonto" : frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)
            Case "T11"
                IzabranaSifra = "" : strRedosled = "Naziv" : FirmaDod = CStr(vlngSifarnik)
                strSQL = "SELECT Sifra, Naziv, Jm FROM MatArtikla" : frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)
        End Select
    End Sub

    Private Sub L1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L1.MouseDoubleClick, L2.MouseDoubleClick, L4.MouseDoubleClick, L5.MouseDoubleClick
        Dim StojiNaLabel As System.Windows.Forms.Label
        StojiNaLabel = CType(sender, System.Windows.Forms.Label)
        ImeLabele = StojiNaLabel.Name
        OTVORI()
    End Sub

    ''' <summary>
    ''' Opens the master-data form that matches the double-clicked label; other labels do nothing.
    ''' </summary>
    Private Sub OTVORI()
        vintIndexTB = StojiNaTB
        Select Case ImeLabele
            Case "L1" : frmMatVp.ShowDialog()
            Case "L2" : frmMatVd.ShowDialog()
            Case "L4" : frmMatKonto.ShowDialog()
            Case "L5" : frmMatArtikla.ShowDialog()
        End Select
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If vbooIspravka = True And vbooPostoji = True Then
            ' A click on the header row gives RowIndex -1 and is ignored; otherwise the clicked
            ' row becomes the current row and is shown.
            inde = 0 : inde = e.RowIndex : If inde < 0 Then Exit Sub
            Red1 = myTable1.Rows(inde)
            KontoStari = Red1.Item("Konto")
            TekuciRed = inde
            PrikaziZapis(0) : StojiNaTB.Focus()
        End If
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmRobPopis_FormClosed(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.FormClosedEventArgs) _
       Handles Me.FormClosed
        ' CloseMinForma receives the form before it is disposed.
        CloseMinForma(Me) : Me.Close() : Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Every resize is passed to MinMaxForma.
        MinMaxForma(Me)
    End Sub


End Class
