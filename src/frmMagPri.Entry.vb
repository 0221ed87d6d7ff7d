<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMagPri
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblHELP As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SifArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Zaglavlje As System.Windows.Forms.Label
    Friend WithEvents Line1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The T0 to T23 boxes are told apart by their Name in every key handler below, so renaming one
    ''' silently drops it out of its Enter, Esc, F8 and typing-filter branches.
    ''' </summary>
    Friend WithEvents T17 As System.Windows.Forms.TextBox
    Friend WithEvents T9 As System.Windows.Forms.TextBox
    Friend WithEvents T23 As System.Windows.Forms.TextBox
    Friend WithEvents T22 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl_0 As System.Windows.Forms.Label
    Friend WithEvents T21 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl_6 As System.Windows.Forms.Label
    Friend WithEvents lb3 As System.Windows.Forms.Label
    Friend WithEvents lb11 As System.Windows.Forms.Label
    Friend WithEvents T2 As System.Windows.Forms.TextBox
    Friend WithEvents lb12 As System.Windows.Forms.Label
    Friend WithEvents LabelRK As System.Windows.Forms.Label
    Friend WithEvents _lbl_11 As System.Windows.Forms.Label
    Friend WithEvents lb8 As System.Windows.Forms.Label
    Friend WithEvents T15 As System.Windows.Forms.TextBox
    Friend WithEvents lb7 As System.Windows.Forms.Label
    Friend WithEvents lb0 As System.Windows.Forms.Label
    Friend WithEvents T14 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl_10 As System.Windows.Forms.Label
    Friend WithEvents T13 As System.Windows.Forms.TextBox
    Friend WithEvents T6 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents T12 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lb1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents T11 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl_4 As System.Windows.Forms.Label
    Friend WithEvents T0 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents _lbl_22 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents T5 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents T4 As System.Windows.Forms.TextBox
    Friend WithEvents T3 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl_5 As System.Windows.Forms.Label
    Friend WithEvents _lbl_18 As System.Windows.Forms.Label
    Friend WithEvents lb2 As System.Windows.Forms.Label
    Friend WithEvents _lbl_17 As System.Windows.Forms.Label
    Friend WithEvents _lbl_2 As System.Windows.Forms.Label
    Friend WithEvents _lbl_16 As System.Windows.Forms.Label
    Friend WithEvents lb4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents _lbl_3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents _lbl_15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lb6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lb5 As System.Windows.Forms.Label
    Friend WithEvents _lbl_12 As System.Windows.Forms.Label
    Friend WithEvents cmdIspravkaZaglavlja As System.Windows.Forms.Button
    Friend WithEvents cmdNov As System.Windows.Forms.Button
    Friend WithEvents cmdIspravka As System.Windows.Forms.Button
    Friend WithEvents cmdUnos As System.Windows.Forms.Button
    Friend WithEvents cmdStampa As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lbKontoA As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lb9 As System.Windows.Forms.Label
    Friend WithEvents lb10 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdKraj As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents T16 As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents KarticaRobeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LagerListaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents T19 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' Month-first date strings built from T5/T4/T6 and T13/T12/T14 or rebuilt by PrikaziZapis;
    ''' UpisiZapis and the header correction turn them into dates with DateValue.
    ''' </summary>
    Dim DatKal1, DatKal2 As String
    ''' <summary>
    ''' BFV holds the line value computed by Racun, and UpisiZapis stores it as VpVrednost;
    ''' RadnaCena is the price it was computed from.
    ''' </summary>
    Dim BFV, RadnaCena As Double
    ''' <summary>
    ''' Number of lines of the loaded document in myTable1; TekuciRed stays within 0 to BrojRedova -
    ''' 1, or is -1 when there are none.
    ''' </summary>
    Dim BrojRedova As Integer
    Dim gSQL As String
    ''' <summary>
    ''' The background colour at load, restored by Unos and cmdNov after correction mode has painted
    ''' the form PaleGoldenrod.
    ''' </summary>
    Dim BOJA As Color

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose runs in Finally, so the form is released even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub frmMagPri_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' vintIndexTB is the field that focus returns to after dialogs and mode changes, so the
        ' warehouse field comes first.
        vintIndexTB = Me.T1
        Me.T0.Text = vlngSIFRA_FIRME
        Me.lb0.Text = vstrIME_FIRME
        Me.T1.Text = Magacin
        BOJA = Me.BackColor

        ' Print and edit actions stay off until a document exists.
        Me.cmdStampa.Enabled = False
        Me.cmdIspravka.Enabled = False
        Me.cmdNov.Enabled = False
        Me.cmdIspravkaZaglavlja.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs on every activation, including the return from each dialog, so the shared globals below
    ''' point at this form and the MagPri table again whenever it comes to the front.
    ''' </summary>
    Private Sub frmMagPri_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Mag = True
        NazivForme = Me

        vTabela = "MagPri"
        vTabelaP = "MagPri"

        ' T20, the article code, is where each new or shown line starts; T23, the value, is the
        ' last field, which UPISI disables after a write.
        IdiNaTxt = Me.T20
        PosTxt = Me.T23

        ' A document chosen in the list is loaded once, on the activation that follows.
        If vIspravkaGrid = True Then
            T0.Text = vlngSIFRA_FIRME
            lb0.Text = vstrIME_FIRME
            ' T1 gets vlngSIFRA_RAC, the only warehouse code that the T1 Enter check accepts.
            T1.Text = vlngSIFRA_RAC
            strSifra_cit = Me.T1.Text
            MagCit()
            lb2.Text = strNaziv_cit
            T2.Text = vBrojDokumenta
            ' With PredlozenBroj at 0, CitajPromene does not take the chosen document for a
            ' proposed number that someone else used.
            PredlozenBroj = 0

            ' PrikaziZapis(1) inside CitajPromene fills the header but clears only T20 to T23, so
            ' the konto and shelf place of the last line are copied in here.
            CitajPromene()

            T18.Text = KontoStari
            T19.Text = Red1("RegalnoMesto")
            strIndikator_cit = ""
            strSifra_cit = T18.Text
            KontoCit()
            lb3.Text = strNaziv_cit

            Me.lblHELP.Text = TipkeUnos
            ' Cleared so that a later activation, such as the return from an F8 list, does not
            ' load the document again.
            vIspravkaGrid = False
            vintIndexTB = IdiNaTxt
        End If
        ' F8 sets vintIndexTB before ShowDialog, so closing a list brings focus back to the field
        ' that opened it.
        vintIndexTB.Focus()
    End Sub

    ''' <summary>
    ''' One handler serves all the T fields. Enter checks the field named by ImePolja and moves on
    ''' with Skok only when the value passes, so an Exit Sub keeps the cursor in place. Esc steps
    ''' back with Nazad, the paging keys browse the loaded lines, and the function keys switch mode,
    ''' search, open lists or delete.
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T0.KeyDown, T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown, T5.KeyDown, T6.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, T10.KeyDown, T11.KeyDown, T12.KeyDown, T13.KeyDown, T14.KeyDown, T15.KeyDown, T16.KeyDown, T17.KeyDown, T18.KeyDown, T19.KeyDown, T20.KeyDown, T21.KeyDown, T22.KeyDown, T23.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' Any other warehouse code leaves the cursor in T1.
                        If Val(StojiNaTB.Text) <> vlngSIFRA_RAC Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : MagCit()
                        Konto = Konto_mag : lb2.Text = strNaziv_cit
                        ' When the lookup finds the warehouse, Magacin takes its code and focus
                        ' jumps on; otherwise focus stays and Magacin keeps its earlier value.
                        If booPostoji_cit Then Magacin = CInt(StojiNaTB.Text) : Skok(StojiNaTB) Else StojiNaTB.Focus()
                        ' Runs after every accepted T1 Enter, whether or not the warehouse was
                        ' found.
                        Najveca(vTabela, Magacin)
                    Case "T2"
                        ' Cleared first, so a zero number leaves no document marked as loaded.
                        vbooPostoji = False
                        If Val(StojiNaTB.Text) > 0 Then
                            ' cmdNov is enabled whatever the read finds; only a new number jumps
                            ' on, because CitajPromene moves focus itself when the document
                            ' exists.
                            CitajPromene() : cmdNov.Enabled = True : If Not vbooPostoji Then Skok(StojiNaTB)
                        Else
                            ' Zero, negative or non-numeric text is wiped and the cursor stays.
                            StojiNaTB.Text = ""
                        End If
                    Case "T3"
                        ' In entry mode today's date is proposed, with a two-digit year, so 2024
                        ' gives 24; in correction mode the loaded date stays.
                        If Not vbooIspravka Then T4.Text = Today.Day : T5.Text = Today.Month : T6.Text = Today.Year - 2000
                        Skok(StojiNaTB)
                    ' Only the range is checked here; whether day and month fit together is left
                    ' to IsDate on the year field.
                    Case "T4", "T12"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T5", "T13"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T6"
                        ' Month first, as the other documents build it; a later date is refused.
                        DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
                        ' IsDate and DateValue read the string by the current culture settings.
                        If Not IsDate(DatKal1) Then Exit Sub
                        If DateValue(DatKal1) > Today Then Exit Sub
                        ' The supplier's document date defaults to the receipt date.
                        T12.Text = T4.Text : T13.Text = T5.Text : T14.Text = T6.Text
                        ' The month number goes to T9, so month "03" gives 3.
                        T9.Text = Val(T5.Text) : Skok(StojiNaTB)
                    Case "T7"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : VpCit() : lb1.Text = strNaziv_cit : lbKontoA.Text = strIndikator_cit
                        ' The name labels are filled even when the code is unknown; only a found
                        ' code moves on.
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T8"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : VdCit() : lb4.Text = strNaziv_cit
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T9"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T10"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        ' The partner fills its name into lb5 and its place into lb6.
                        strSifra_cit = StojiNaTB.Text : KomitentCit() : lb5.Text = strNaziv_cit : lb6.Text = strMesto_cit
                        If booPostoji_cit Then Skok(StojiNaTB)
                    ' Unlike the receipt date, the supplier's date is only checked for being a
                    ' date, so a later date passes.
                    Case "T14"
                        DatKal2 = T13.Text & "/" & T12.Text & "/" & T14.Text
                        If Not IsDate(DatKal2) Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T15"
                        ' Izgled gets 2 here, as for the price field; the quantity field uses 3.
                        Izgled(StojiNaTB.Name, 2) : Skok(StojiNaTB)
                    Case "T18"
                        ' An empty konto is refused, and an unknown one keeps the cursor after its
                        ' label is filled.
                        If Len(StojiNaTB.Text) < 1 Then Exit Sub
                        strSifra_cit = StojiNaTB.Text : KontoCit() : lb3.Text = strNaziv_cit
                        If booPostoji_cit Then Skok(StojiNaTB)
                    Case "T19"
                        ' The shelf place names the lot the receipt fills.
                        If Len(Trim(StojiNaTB.Text)) = 0 Then Exit Sub
                        ' The trimmed upper-case text is what CitCenu and UpisiZapis use as the
                        ' lot's shelf place.
                        StojiNaTB.Text = UCase(Trim(StojiNaTB.Text)) : Skok(StojiNaTB)
                    Case "T20"
                        If Len(StojiNaTB.Text) = 0 Then Exit Sub
                        ' Upper-cased before the lookup, so the lookup and the stored line hold
                        ' the same text.
                        StojiNaTB.Text = UCase(StojiNaTB.Text) : strSifra_cit = StojiNaTB.Text
                        ArtCit() : lb9.Text = strNaziv_cit : lb10.Text = vstrJm : lb7.Text = vintTb
                        ' Everything after Then runs only when the article is found: the jump, the
                        ' TbCit read for vintTb, the Zpp label, PaziMag from T1 and the stock and
                        ' price read of CitCenu.
                        If booPostoji_cit Then Skok(StojiNaTB) : strSifra_cit = vintTb : TbCit() : lb8.Text = Zpp : PaziMag = Val(T1.Text) : CitCenu()
                    Case "T21"
                        ' A zero quantity is refused; a negative one is allowed, since the typing
                        ' filter lets "-" into T21.
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        Izgled(StojiNaTB.Name, 3) : Skok(StojiNaTB)
                    Case "T22"
                        StojiNaTB.BackColor = Color.White
                        ' Racun must run here before T23 is confirmed, because UpisiZapis stores
                        ' BFV and not the text of T23.
                        Racun() : Skok(StojiNaTB)
                    Case "T23"
                        ' Enter on the value field writes the line.
                        Izgled(StojiNaTB.Name, 2) : UPISI()
                    Case Else
                        Skok(StojiNaTB)
                End Select
            Case Keys.Escape
                Select Case ImePolja
                    ' Esc on the warehouse field closes the form.
                    Case "T1" : Me.Close()
                    Case "T18"
                        ' In entry mode, once lines are loaded (TekuciRed above -1), Esc cannot
                        ' leave the konto field; the message points to correction mode.
                        If Not vbooIspravka And TekuciRed > -1 Then MsgBox("Nema nazad", MsgBoxStyle.Information, "Uci u ispravku") : Exit Sub
                        Nazad(StojiNaTB)
                    ' Esc on T3 does nothing; every other field steps back.
                    Case Is <> "T3"
                        Nazad(StojiNaTB)
                End Select
            ' The index stays within 0 to BrojRedova - 1, and KontoStari is read again on each
            ' move, because correction and deletion take stock out under the konto of the shown
            ' line.
            Case Keys.PageUp
                If Not vbooPostoji Then Exit Sub
                If TekuciRed - 1 < 0 Then Exit Sub
                TekuciRed -= 1
                ' T1_Enter marks the current field yellow again and selects its text after
                ' PrikaziZapis has refilled the fields.
                Red1 = myTable1.Rows(TekuciRed) : KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.PageDown
                If Not vbooPostoji Then Exit Sub
                If TekuciRed + 1 >= BrojRedova Then Exit Sub
                TekuciRed += 1
                Red1 = myTable1.Rows(TekuciRed) : KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.Home
                ' TekuciRed of -1 means the document has no lines.
                If Not vbooPostoji Or TekuciRed < 0 Then Exit Sub
                TekuciRed = 0
                Red1 = myTable1.Rows(TekuciRed) : KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.End
                If Not vbooPostoji Or TekuciRed < 0 Then Exit Sub
                ' End jumps to the last line, for example index 4 when five lines are loaded.
                TekuciRed = BrojRedova - 1
                Red1 = myTable1.Rows(TekuciRed) : KontoStari = Red1("Konto") : PrikaziZapis(0) : T1_Enter(StojiNaTB, e)
            Case Keys.F2
                ' The current field is remembered before the search, so focus can come back to it.
                vintIndexTB = StojiNaTB : TRAZI(e)
            Case Keys.F5
                ' F5 returns to entry mode and F6 enters correction mode; both return focus to the
                ' remembered field.
                Unos() : vintIndexTB.Focus()
            Case Keys.F6
                Ispravka() : vintIndexTB.Focus()
            Case Keys.F8
                ' Each field with a code list opens its own dialog; on any other field F8 only
                ' returns focus.
                vintIndexTB = StojiNaTB
                Select Case ImePolja
                    Case "T1" : frmMatRac.ShowDialog()
                    Case "T7" : frmMatVp.ShowDialog()
                    Case "T8" : frmMatVd.ShowDialog()
                    Case "T10" : frmMatKomitent.ShowDialog()
                    Case "T18" : frmMatKonto.ShowDialog()
                    Case "T20" : frmMatArtikla.ShowDialog()
                End Select
                vintIndexTB.Focus()
            Case Keys.F11
                ' BrisiZapis itself also needs correction mode, so F11 in entry mode only shows a
                ' message.
                If vbooPostoji Then BrisiZapis() Else MsgBox("DOKUMENAT ne postoji!", MsgBoxStyle.Information, "Brisanje STAVKI")
        End Select
    End Sub

    Private Sub CitajPromene()
        ' Val and CInt let only numbers into the query text, and CInt throws OverflowException
        ' outside the Integer range. ORDER BY RB makes a row index follow line order, which paging
        ' and NalogGrid rely on.
        gSQL = "SELECT * FROM MagPri WHERE Firma =" & vlngSIFRA_FIRME & " AND Magacin =" & CInt(Val(T1.Text)) & " AND BrojDokumenta =" & CInt(Val(T2.Text)) & " ORDER BY RB"
        CitajTabelu1(myTable1, gSQL, " ")
        ' For example, three lines give BrojRedova 3 and TekuciRed 2, so the document opens on its
        ' last line.
        BrojRedova = BrojRedovaW1 : TekuciRed = BrojRedova - 1
        ' No lines means a new document, whose codes are proposed by Parametri.
        If BrojRedova < 1 Then Parametri() : vbooPostoji = False : Exit Sub
        vbooPostoji = True
        ' Lines under the proposed number mean someone else took it meanwhile.
        If Val(T2.Text) = PredlozenBroj Then MsgBox("Ovaj broj dokumenta je vec neko zauzeo  !", MsgBoxStyle.Information, "Obavestenje") : T2.Enabled = False : T1.Enabled = True : T1.Focus() : Exit Sub
        ' Red1 is the last line, and KontoStari keeps the konto its stock was booked under.
        Red1 = myTable1.Rows(TekuciRed)
        KontoStari = Red1("Konto")
        cmdNov.Enabled = True : cmdIspravka.Enabled = True : cmdStampa.Enabled = True
        ' Fills the header from Red1 and clears the line fields for a new line.
        PrikaziZapis(1)
        ' The field being edited, T2 when the number is entered, is disabled so the number cannot
        ' change under the loaded lines, and the cursor goes to the article field.
        StojiNaTB.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' q = 0 shows the line fields of Red1, any other q clears them for a new line. Header fields
    ''' are filled only outside correction mode.
    ''' </summary>
    Private Sub PrikaziZapis(ByVal q As Integer)
        ' Nothing is shown unless a document is loaded.
        If Not vbooPostoji Then Exit Sub
        Try
            With Red1
                ' In correction mode the header fields keep whatever the user typed, so browsing
                ' lines does not undo a pending header change before cmdIspravkaZaglavlja writes
                ' it.
                If Not vbooIspravka Then
                    ' The stored date is split into parts and DatKal1 is rebuilt month first, so a
                    ' later write parses it the same way as a typed date.
                    danmesgod(.Item("DatDokumenta"), dd, mm, gg) : DatKal1 = mm & "/" & dd & "/" & gg
                    T4.Text = dd : T5.Text = mm : T6.Text = gg
                    T3.Text = .Item("BrojDokDrugi").ToString
                    ' Each code is looked up again so that the name labels match the shown line.
                    T7.Text = .Item("Vp") : strSifra_cit = T7.Text : VpCit() : lb1.Text = strNaziv_cit : lbKontoA.Text = strIndikator_cit
                    T8.Text = .Item("Vd") : strSifra_cit = T8.Text : VdCit() : lb4.Text = strNaziv_cit
                    T9.Text = .Item("Nalog")
                    T10.Text = .Item("SifKomitenta") : strSifra_cit = T10.Text : KomitentCit() : lb5.Text = strNaziv_cit : lb6.Text = strMesto_cit
                    T11.Text = .Item("BrojOtpremnice")
                    danmesgod(.Item("DatumOtpremnice"), dd, mm, gg) : DatKal2 = mm & "/" & dd & "/" & gg
                    T12.Text = dd : T13.Text = mm : T14.Text = gg
                    T15.Text = .Item("Iznos") : Izgled(T15.Name, 2)
                    T16.Text = .Item("Napomena")
                    T17.Text = .Item("IndCene")
                End If
                If q = 0 Then
                    T18.Text = .Item("Konto") : strIndikator_cit = "" : strSifra_cit = T18.Text : KontoCit() : lb3.Text = strNaziv_cit
                    T19.Text = .Item("RegalnoMesto")
                    T20.Text = .Item("SifArtikla") : strSifra_cit = T20.Text : ArtCit() : lb9.Text = strNaziv_cit : lb10.Text = vstrJm
                    T21.Text = .Item("Kolicina") : Izgled(T21.Name, 3)
                    T22.Text = .Item("VpCena") : Izgled(T22.Name, 2)
                    T23.Text = .Item("VpVrednost")
                Else
                    ' Only T20 to T23 are cleared; T18 and T19 keep their values, so a new line
                    ' defaults to the same konto and shelf place.
                    T20.Text = "" : T21.Text = "" : T22.Text = "" : T23.Text = ""
                End If
            End With
        Catch ex As Exception
            ' Any failure while filling the fields, such as a column value that cannot become
            ' text, clears vIspravkaGrid, reports the message and closes the form.
            vIspravkaGrid = False
            MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Close()
        End Try
        ' Runs after the Try block, so the line count and the grid selection are refreshed on
        ' every call.
        LabelRK.Text = BrojRedova : NalogGrid()
    End Sub

    Private Sub Racun()
        ' Quantity times price, rounded half away from zero to 2 decimals.
        RadnaCena = Val(T22.Text)
        ' Math.Round with AwayFromZero, so quantity 2 at price 1.0625 gives 2.125 and rounds up to
        ' 2.13, where the default banker's rounding would give 2.12.
        BFV = Math.Round(Val(T21.Text) * RadnaCena, 2, MidpointRounding.AwayFromZero)
        ' The value is kept in BFV as well as in the field, and it is BFV that UpisiZapis writes.
        T23.Text = BFV
    End Sub

    Private Sub UPISI()
        ' Correction mode with no loaded document refuses the write and asks for a mode change.
        If vbooIspravka And Not vbooPostoji Then MsgBox("Promenite MOD F5/F6 !", MsgBoxStyle.Information, "Upisivanje stavke") : Exit Sub
        ' After the write T23 is disabled and the cursor goes back to the article field for the
        ' next line.
        UpisiZapis() : PosTxt.Enabled = False : IdiNaTxt.Enabled = True : IdiNaTxt.Focus()
        ' In entry mode the line fields and article labels are cleared; in correction mode the
        ' edited line stays shown.
        If Not vbooIspravka Then BrisiFormu(20) : lb9.Text = "" : lb10.Text = ""
    End Sub

    Private Sub UpisiZapis()

        ' For a new document that still carries the proposed number, Najveca runs again before the
        ' line is built.
        If Not vbooPostoji Then If PredlozenBroj = Val(T2.Text) Then Najveca(vTabela, Magacin)

        If vbooIspravka Then
            ' The line as it was leaves its lot before it is overwritten; c_Stari keeps it for the
            ' rollback.
            PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = KontoStari : NapuniCenu() : IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            c_Stari = c
        End If

        ' Entry mode builds a new row; correction mode overwrites the shown line in Red1.
        If Not vbooIspravka Then Red1 = myTable1.NewRow()
        With Red1
            ' The key columns and the next RB from NajveciRB are set only for a new row; once a
            ' line exists, correction and printing are enabled.
            If Not vbooIspravka Then .Item("Firma") = vlngSIFRA_FIRME : .Item("Magacin") = Val(T1.Text) : .Item("BrojDokumenta") = Val(T2.Text) : NajveciRB(vTabela, Magacin, Val(T2.Text)) : .Item("RB") = NajRB : cmdIspravka.Enabled = True : cmdStampa.Enabled = True
            ' DatKal1 and DatKal2 must hold dates built by the T6 and T14 Enter steps or by
            ' PrikaziZapis.
            .Item("DatDokumenta") = DateValue(DatKal1)
            .Item("BrojDokDrugi") = T3.Text & ""
            ' KontoStari and Konto follow the konto just written, so a later correction of this
            ' line takes stock out under it.
            .Item("Konto") = T18.Text : KontoStari = Red1("Konto") : Konto = Red1("Konto")
            .Item("Vd") = Val(T8.Text)
            .Item("Nalog") = Val(T9.Text)
            .Item("Vp") = Val(T7.Text)
            .Item("SifKomitenta") = Val(T10.Text)
            .Item("BrojOtpremnice") = T11.Text & ""
            .Item("DatumOtpremnice") = DateValue(DatKal2)
            .Item("Iznos") = Val(T15.Text)
            .Item("Napomena") = T16.Text & ""
            .Item("IndCene") = Val(T17.Text)

            ' The receipt opens its own lot: this year, this receipt's number, the shelf place.
            .Item("Sifarnik") = vlngSifarnik
            .Item("GODINA") = vlngGODINA
            ' The procurement number is the document number, the same value CitCenu takes from T2
            ' when reading the lot.
            .Item("BROJNABAVKE") = .Item("BrojDokumenta")
            .Item("RegalnoMesto") = T19.Text
            .Item("SifArtikla") = T20.Text
            .Item("Kolicina") = CDec(T21.Text)
            .Item("VpCena") = CDec(T22.Text)
            ' The value comes from the last Racun, not from the text of T23.
            .Item("VpVrednost") = BFV
            ' Every write stamps the current time and user.
            .Item("DatumS") = Now() : .Item("Korisnik") = vstrKORISNIK
            .Item("NazivTabele") = vTabela
        End With

        ' Stock is booked in only after the row is filled, because NapuniCenu reads the movement
        ' from Red1.
        PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = Konto : NapuniCenu() : IzmenaLagera("+") : If Not Ispravno Then Close() : Exit Sub
        ' c_Novi keeps the movement so it can be taken out again if the database write fails.
        c_Novi = c
        ' A new row is added to the table, and the count and index move to it as the new last
        ' line.
        If Not vbooIspravka Then myTable1.Rows.Add(Red1) : BrojRedova += 1 : TekuciRed = TekuciRed + 1
        ' Gre counts the write attempts; the loop repeats while FizickiUpis leaves Greska set, at
        ' most 10 times.
        Gre = 0
        Do
            If Not vbooIspravka Then
                ' Before each attempt on a new document that still carries the proposed number,
                ' Najveca runs again and the row's number is taken from T2 again.
                If Not vbooPostoji Then If PredlozenBroj = Val(T2.Text) Then Najveca(vTabela, Magacin) : Red1("BrojDokumenta") = Val(T2.Text)
            End If
            ' A failure reported through Ispravno closes the form.
            FizickiUpis(myTable1) : If Not Ispravno Then Close()
            Gre += 1 : If Gre = 10 Then Exit Do
        Loop While Greska
        ' After 10 failed writes both stock changes are undone.
        If Gre = 10 And Greska Then
            ' c is restored before each call: in correction mode the old line goes back into its
            ' lot first, then the new movement is taken out.
            If vbooIspravka Then c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
            c = c_Novi : IzmenaLagera("-") : If Not Ispravno Then Close()
            ' Ispravno is set to False before the form closes, so the failure stays recorded.
            MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3) : Ispravno = False : Close()
        End If
        LabelRK.Text = BrojRedova
        ' After the first line the document counts as existing, which enables paging, correction
        ' and deletion.
        vbooPostoji = True : NalogGrid()
    End Sub

    ''' <summary>
    ''' Deletes the shown line, only in correction mode with a loaded document; in entry mode it
    ''' shows a message, and in correction mode without a document it does nothing.
    ''' </summary>
    Private Sub BrisiZapis()
        If vbooIspravka And vbooPostoji Then
            ' The line leaves its lot while Red1 still holds it.
            PaziMag = Val(T1.Text) : KojiMag = 0 : PaziKonto = KontoStari : NapuniCenu()
            IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            c_Stari = c

            ' Delete marks the row in myTable1; the loop below writes the table up to 10 times
            ' until Greska clears.
            Red1.Delete()

            Gre = 0
            Do
                FizickiUpis(myTable1) : If Not Ispravno Then Close()
                Gre += 1 : If Gre = 10 Then Exit Do
            Loop While Greska

            If Gre = 10 And Greska Then
                ' If the write keeps failing, the line's movement is booked back into its lot and
                ' the form closes.
                c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Ispravno = False : Close() : Exit Sub
            End If

            BrojRedova -= 1
            ' When the last line goes, the form is cleared, entry mode returns, the buttons switch
            ' off and the cursor goes to T1 for a new document.
            If BrojRedova = 0 Then
                BrisiFormu(2)
                Unos()
                cmdStampa.Enabled = False : cmdIspravka.Enabled = False : cmdNov.Enabled = False : cmdIspravkaZaglavlja.Enabled = False
                StojiNaTB.Enabled = False : T1.Enabled = True : T1.Focus()
            Else
                ' The view steps back one line and stops at 0; for example, deleting the line at
                ' index 2 of three shows index 1.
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

    ''' <summary>
    ''' Reads the stock and price of the lot this line fills; outside correction mode the lot's
    ''' price is proposed.
    ''' </summary>
    Private Sub CitCenu()
        ' These fields identify the lot: firm, warehouse PaziMag, konto T18, shelf place T19,
        ' year, document number T2 and article T20, the same values NapuniCenu takes from the
        ' written row.
        c.Firma = vlngSIFRA_FIRME
        c.Magacin = CInt(PaziMag)
        c.Konto = Val(T18.Text)
        c.RegalnoMesto = T19.Text
        c.GODINA = vlngGODINA
        c.BROJNABAVKE = Val(T2.Text)
        c.SifArtikla = T20.Text
        CitajCenu()
        ' The lot's stock goes to lb11; in correction mode the loaded price in T22 stays.
        lb11.Text = vStanje
        If Not vbooIspravka Then
            T22.Text = vCena
            Izgled("T22", 2)
        End If
    End Sub

    ''' <summary>
    ''' The line in Red1 as an inflow of its lot: Ulaz the quantity, Dug the value, and its price
    ''' dated by the document as the lot's price. PaziMag and PaziKonto must be set before the call.
    ''' </summary>
    Private Sub NapuniCenu()
        With Red1
            c.Firma = .Item("Firma")
            c.Magacin = CInt(PaziMag)
            c.Konto = CInt(PaziKonto)
            c.RegalnoMesto = .Item("RegalnoMesto")
            c.GODINA = .Item("GODINA")
            c.BROJNABAVKE = .Item("BROJNABAVKE")
            c.SifArtikla = .Item("SifArtikla")
            c.DatVeliko = .Item("DatDokumenta")
            c.CenaVeliko = .Item("VpCena")
            ' All margin and output fields are zero, so the line moves only Ulaz and Dug; the sign
            ' given to IzmenaLagera decides the direction.
            c.MarzaVeliko = 0
            c.Ztv = 0
            c.Ulaz = .Item("Kolicina")
            c.Izlaz = 0
            c.Dug = .Item("VpVrednost")
            c.Pot = 0
            c.NabCena = 0
            c.Bpos = 0
            c.Imar = 0
            c.Omar = 0
            c.MarzaIznos = 0
            c.Postoji = True
            ' CShort throws OverflowException when vlngSifarnik is outside the Short range.
            c.Sifarnik = CShort(vlngSifarnik)
            c.Korisnik = vstrKORISNIK
        End With
    End Sub

    Private Sub NalogGrid()
        DataGridView1.DataSource = myTable1
        DataGridView1.ClearSelection()
        ' TekuciRed must be a valid row index here; the line is selected and scrolled to the top
        ' of the grid.
        DataGridView1.Rows(TekuciRed).Selected = True
        DataGridView1.FirstDisplayedScrollingRowIndex = TekuciRed
        KontoCit()
    End Sub

    Private Sub Ispravka()
        ' Correction mode needs a loaded document; otherwise the message appears and focus
        ' returns.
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
        ' PaleGoldenrod marks correction mode; Unos and cmdNov bring back BOJA.
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        ' Correction starts on the last line; KontoStari is the konto its stock was booked under.
        TekuciRed = BrojRedova - 1
        Red1 = myTable1.Rows(TekuciRed)
        KontoStari = Red1.Item("Konto")
        PrikaziZapis(0)
        ' The current field is disabled and the cursor goes to the article field of the last line.
        StojiNaTB.BackColor = Color.White
        StojiNaTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    Private Sub cmdIspravka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravka.Click
        Ispravka()
    End Sub

    ''' <summary>
    ''' Every line leaves its lot under the old header, takes the new header, and goes back in.
    ''' </summary>
    Private Sub cmdIspravkaZaglavlja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravkaZaglavlja.Click
        ' Needs both a loaded document and correction mode.
        If Not vbooPostoji Or Not vbooIspravka Then Exit Sub
        For inde As Integer = 0 To BrojRedova - 1
            Red1 = myTable1.Rows(inde)
            ' The line is taken out of its lot while Red1 still holds the old header; c_Stari
            ' keeps that movement.
            PaziMag = Red1("Magacin") : KojiMag = 0 : PaziKonto = Red1("Konto") : NapuniCenu()
            IzmenaLagera("-") : If Not Ispravno Then Close() : Exit Sub
            c_Stari = c
            ' The dates are rebuilt from the fields on each pass, so the header fields are the
            ' only source of the new header.
            DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
            DatKal2 = T13.Text & "/" & T12.Text & "/" & T14.Text
            Red1("DatDokumenta") = DateValue(DatKal1)
            Red1("BrojDokDrugi") = T3.Text & ""
            Red1("Vd") = Val(T8.Text)
            Red1("Nalog") = Val(T9.Text)
            Red1("Vp") = Val(T7.Text)
            Red1("SifKomitenta") = Val(T10.Text)
            Red1("BrojOtpremnice") = T11.Text & ""
            Red1("DatumOtpremnice") = DateValue(DatKal2)
            Red1("Iznos") = Val(T15.Text)
            Red1("Napomena") = T16.Text & ""
            Red1("IndCene") = Val(T17.Text)
            ' NapuniCenu runs again after the header changes, because c.DatVeliko comes from the
            ' new DatDokumenta.
            PaziMag = Red1("Magacin") : KojiMag = 0 : PaziKonto = Red1("Konto") : NapuniCenu()
            IzmenaLagera("+") : If Not Ispravno Then Close() : Exit Sub
            c_Novi = c
            ' Each line is written on its own, up to 10 times; a line that keeps failing undoes
            ' only its own two movements and closes the form, while lines already written stay
            ' changed.
            Gre = 0
            Do
                FizickiUpis(myTable1) : If Not Ispravno Then Close()
                Gre += 1 : If Gre = 10 Then Exit Do
            Loop While Greska
            If Gre = 10 And Greska Then
                c = c_Stari : IzmenaLagera("+") : If Not Ispravno Then Close()
                c = c_Novi : IzmenaLagera("-") : If Not Ispravno Then Close()
                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button3)
                Ispravno = False : Close() : Exit Sub
            End If
        Next
        ' After all lines the grid is refreshed and the cursor goes to the article field.
        NalogGrid()
        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    Private Sub cmdUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnos.Click
        cmdIspravkaZaglavlja.Enabled = False
        Unos()
    End Sub

    ''' <summary>
    ''' Returns to entry mode: flags, buttons, help text and colour are reset and the line fields
    ''' are cleared, as after a written line.
    ''' </summary>
    Private Sub Unos()
        vbooIspravka = False
        cmdIspravka.Enabled = True
        cmdUnos.Enabled = False
        cmdIspravkaZaglavlja.Enabled = False
        lblHELP.Text = TipkeUnos
        Me.BackColor = BOJA
        BrisiFormu(20)
        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' Resets everything for a new document: flags off, all document buttons off, the form cleared
    ''' as when the last line is deleted, and the cursor on T1.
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
        lb9.Text = ""
        lb10.Text = ""
        T1.Enabled = True
        T1.Focus()
        vintIndexTB.Enabled = False
        ' Najveca runs for the current warehouse, as after T1 Enter.
        Najveca(vTabela, Magacin)
    End Sub

    Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click
        StampaIzGrida = False
        DugmeUGridu = True
        ' The print dialog reads ZadatBroj and the two flags set here, so they must be set before
        ' it opens.
        ZadatBroj = Val(T2.Text)
        frmRobStampaDok.ShowDialog()
        StojiNaTB.Enabled = False
        T20.Enabled = True
        ' After printing the cursor goes to the article field.
        T20.Focus()
    End Sub

    Private Sub Parametri()
        Dim myTableParametri As New DataTable()
        ' Doubling each quote in vTabela keeps it inside the SQL string literal.
        strSQL = "SELECT * FROM RobParametri WHERE Posao = '" & Replace(vTabela, "'", "''") & "'"
        CitajTabelu(myTableParametri, strSQL, " ")
        ' The defaults come from RedW when CitajTabelu reports rows through BrojRedovaW: the
        ' warehouse from Magacin, the VP and VD codes, and Konto for T18.
        If BrojRedovaW > 0 Then
            T1.Text = CStr(Magacin)
            T7.Text = CStr(RedW.Item("VP"))
            T8.Text = CStr(RedW.Item("VD"))
            T18.Text = Konto
        End If
    End Sub

    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T1.MouseDoubleClick, T7.MouseDoubleClick, T8.MouseDoubleClick, T10.MouseDoubleClick, T18.MouseDoubleClick, T20.MouseDoubleClick
        ' vintIndexTB takes the field that was current before the double-click, then the clicked
        ' field becomes current for TRAZI.
        vintIndexTB = StojiNaTB
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        TRAZI(e)
    End Sub

    ''' <summary>
    ''' Digits only in the code, number and date fields; decimals in the amounts; the quantity may
    ''' be negative.
    ''' </summary>
    Private Sub T1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T0.KeyPress, T1.KeyPress, T2.KeyPress, T3.KeyPress, T4.KeyPress, T5.KeyPress, T6.KeyPress, T7.KeyPress, T8.KeyPress, T9.KeyPress, T10.KeyPress, T11.KeyPress, T12.KeyPress, T13.KeyPress, T14.KeyPress, T15.KeyPress, T16.KeyPress, T17.KeyPress, T18.KeyPress, T19.KeyPress, T20.KeyPress, T21.KeyPress, T22.KeyPress, T23.KeyPress
        ' Backspace always passes; "[" is dropped in every field, including the free-text ones.
        If e.KeyChar = vbBack Then Exit Sub
        If e.KeyChar = "[" Then e.KeyChar = Chr(0)
        ' KeyDown sets ImePolja before KeyPress fires for the same key, so the filter applies to
        ' the field being typed in. T0, T3, T11, T16, T19 and T20 accept any other character.
        Select Case ImePolja
            Case "T1", "T2", "T4", "T5", "T6", "T7", "T8", "T9", "T10", "T12", "T13", "T14", "T17", "T18"
                strCeliBrojevi = "0123456789"
            Case "T15", "T22", "T23"
                strCeliBrojevi = ".0123456789"
            Case "T21"
                strCeliBrojevi = ".-0123456789"
            Case Else
                Exit Sub
        End Select
        ' Chr(0) cancels the key; for example "a" is dropped in T4, and "-" passes only in T21.
        If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Selects the whole text and paints the field yellow; browsing calls it directly to mark the
    ''' current field again.
    ''' </summary>
    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Enter, T1.Enter, T2.Enter, T3.Enter, T4.Enter, T5.Enter, T6.Enter, T7.Enter, T8.Enter, T9.Enter, T10.Enter, T11.Enter, T12.Enter, T13.Enter, T14.Enter, T15.Enter, T16.Enter, T17.Enter, T18.Enter, T19.Enter, T20.Enter, T21.Enter, T22.Enter, T23.Enter
        StojiNaTB = sender
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Leave, T1.Leave, T2.Leave, T3.Leave, T4.Leave, T5.Leave, T6.Leave, T7.Leave, T8.Leave, T9.Leave, T10.Leave, T11.Leave, T12.Leave, T13.Leave, T14.Leave, T15.Leave, T16.Leave, T17.Leave, T18.Leave, T19.Leave, T20.Leave, T21.Leave, T22.Leave, T23.Leave
        ' The field just left turns white and becomes vintIndexTB, so F5, F6 and the dialogs bring
        ' focus back to it.
        StojiNaTB.BackColor = Color.White
        vintIndexTB = StojiNaTB
    End Sub

End Class
