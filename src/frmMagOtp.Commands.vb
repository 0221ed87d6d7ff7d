' Drives the command buttons, menu items and lookup double-clicks of a warehouse document form
' whose lines are held in myTable1. Mode is kept in shared flags: vbooPostoji marks a loaded
' document and vbooIspravka marks correction mode, and each handler turns buttons and menu items
' on or off to match. Header correction goes through every line in turn: it removes the line's
' stock through IzmenaLagera("-"), rewrites the header fields, adds the stock back with
' IzmenaLagera("+") and saves through FizickiUpis. Lookups share one path: a double-click stores
' the text box in StojiNaTB, TRAZI fills strSQL and related globals, frmGridF2 returns
' IzabranaSifra, and T1_Enter runs afterwards. Menu items call the matching button handlers.
Partial Public Class frmMagOtp
    Inherits System.Windows.Forms.Form

    Public WithEvents T24 As System.Windows.Forms.TextBox
    Public WithEvents T20 As System.Windows.Forms.TextBox
    Public WithEvents lb9 As System.Windows.Forms.Label
    Public WithEvents lb10 As System.Windows.Forms.Label
    Public WithEvents cmdIspravkaZaglavlja As System.Windows.Forms.Button
    Public WithEvents cmdNov As System.Windows.Forms.Button
    Public WithEvents cmdIspravka As System.Windows.Forms.Button
    Public WithEvents cmdUnos As System.Windows.Forms.Button
    Public WithEvents cmdStampa As System.Windows.Forms.Button
    Public WithEvents lblHELP As System.Windows.Forms.Label

    ''' <summary>
    ''' Runs only for a loaded document in correction mode. Each line is finished in full before the
    ''' next starts: its stock is removed, the header is copied onto the row, its stock is added
    ''' back and the row is saved. If Ispravno turns False after either stock change, the form
    ''' closes and later lines are not processed.
    ''' </summary>
    Private Sub cmdIspravkaZaglavlja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravkaZaglavlja.Click
        If vbooPostoji = False Then Exit Sub
        If vbooIspravka = False Then Exit Sub

        For inde As Integer = 0 To BrojRedova - 1
            ' Red1 refers to the row inside myTable1, so the assignments below change the same
            ' table that FizickiUpis later writes.
            Red1 = myTable1.Rows(inde)
            PaziMag = Red1("Magacin")
            KojiMag = 0
            PaziKonto = Red1("Konto")
            NapuniCenu()

            ' Removes the line's current effect from stock, using the warehouse, Konto and prices
            ' that were just prepared.
            Call IzmenaLagera("-")
            If Ispravno = False Then Me.Close() : Exit Sub

            ' c_Stari stays selected while the header is rewritten and the stock is added back.
            ' The rollback below also selects c_Stari for its add.
            c = c_Stari
            With Red1
                ' The three date boxes are joined with slashes and parsed by DateValue, so the
                ' part order is read according to the current culture's short date pattern.
                ' DatumValute takes DatKal3, which this loop does not build from the text boxes.
                DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
                Red1("DatDokumenta") = DateValue(DatKal1)
                ' Val turns blank or non-numeric text into 0 instead of raising an error.
                ' Appending an empty string to the text fields stores empty text instead of
                ' Nothing.
                Red1("BrojDokDrugi") = Val(T3.Text)
                Red1("Vd") = Val(T8.Text)
                Red1("Nalog") = Val(T9.Text)
                Red1("Vp") = Val(T7.Text)
                Red1("SifKomitenta") = Val(T10.Text)
                Red1("BrojOtpremnice") = T11.Text & ""
                DatKal2 = T13.Text & "/" & T12.Text & "/" & T14.Text
                Red1("DatumOtpremnice") = DateValue(DatKal2)
                Red1("SifraOtpreme") = Val(T15.Text)
                Red1("Napomena") = T16.Text & ""
                Red1("NacinPlacanja") = T17.Text & ""
                Red1("Dana") = Val(T18.Text)
                Red1("DatumValute") = DateValue(DatKal3)
                Red1("IndPor") = Val(T19.Text)
            End With

            ' The same warehouse and the line's own Konto are set again before NapuniCenu. This way the
            ' add-back is prepared from the same inputs as the removal, even though the header
            ' fields have changed.
            PaziMag = Red1("Magacin")
            KojiMag = 0
            PaziKonto = Red1("Konto")
            NapuniCenu()

            ' Adds the line back to stock under the rewritten header. Each line's stock is
            ' therefore removed and restored as a pair.
            Call IzmenaLagera("+")
            If Ispravno = False Then Me.Close() : Exit Sub

            ' Switches to c_Novi before saving. Gre counts attempts, and the write repeats while
            ' Greska stays True, up to 10 times in all.
            c = c_Novi
            Gre = 0
            Do
                Call FizickiUpis(myTable1)
                If Ispravno = False Then Me.Close()
                Gre = Gre + 1
                If Gre = 10 Then Exit Do
            Loop While Greska

            ' Both conditions are needed. If the 10th attempt succeeds, Gre is 10 but Greska is
            ' False, and processing goes on to the next line. Ten failed writes give Gre = 10 with
            ' Greska True: the stock pair is reversed, adding under c_Stari and removing under
            ' c_Novi, and then the form closes.
            If Gre = 10 And Greska Then
                c = c_Stari
                Call IzmenaLagera("+")
                If Ispravno = False Then Me.Close()

                c = c_Novi
                Call IzmenaLagera("-")
                If Ispravno = False Then Me.Close()

                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button3)
                Ispravno = False
                Me.Close()
                Exit Sub
            End If
        Next

        ' Reached only after every line has been rewritten and saved.
        Call NalogGrid()

        ' Turns off the last remembered text box and gives focus to IdiNaTxt, the same ending that
        ' Unos uses.
        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()


    End Sub

    ''' <summary>
    ''' Turns off header correction and then switches to adding lines. The menu item for adding to a
    ''' document calls this same handler.
    ''' </summary>
    Private Sub cmdUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnos.Click
        cmdIspravkaZaglavlja.Enabled = False
        Unos()
    End Sub

    ''' <summary>
    ''' Leaves correction mode and opens line entry. The correction button and menu item are turned
    ''' on, while the add, header-correction and delete-line commands are turned off. The form is
    ''' cleared with BrisiFormu(24), not the BrisiFormu(2) used for a new document.
    ''' </summary>
    Private Sub Unos()

        vbooIspravka = False

        cmdIspravka.Enabled = True
        cmdUnos.Enabled = False
        cmdIspravkaZaglavlja.Enabled = False

        IspraviDokumentToolStripMenuItem.Enabled = True
        DopuniDokumentToolStripMenuItem.Enabled = False
        IspraviZaglavljeToolStripMenuItem.Enabled = False
        BrisiStavkuToolStripMenuItem.Enabled = False


        lblHELP.Text = TipkeUnos
        Me.BackColor = BOJA

        BrisiFormu(24)

        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()

    End Sub

    ''' <summary>
    ''' Starts a new document. It clears both mode flags and turns off every command and menu item
    ''' listed, so none of them can act on the previous document until they are turned on again.
    ''' Entry begins at T1.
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

        StampajDokumentToolStripMenuItem.Enabled = False
        IspraviDokumentToolStripMenuItem.Enabled = False
        NovToolStripMenuItem.Enabled = False
        IspraviZaglavljeToolStripMenuItem.Enabled = False
        BrisiStavkuToolStripMenuItem.Enabled = False
        DopuniDokumentToolStripMenuItem.Enabled = False
        

        Me.BackColor = BOJA
        lblHELP.Text = TipkeUnos

        BrisiFormu(2)

        lb9.Text = ""
        lb10.Text = ""

        T1.Enabled = True
        T1.Focus()

        vintIndexTB.Enabled = False

        Call Najveca(vTabela, Magacin)
    End Sub

    ''' <summary>
    ''' Passes the document number from T2 through ZadatBroj, with StampaIzGrida False and
    ''' DugmeUGridu True. The print form is shown modally, and focus moves to T24 only after it
    ''' closes.
    ''' </summary>
    Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click
        StampaIzGrida = False
        DugmeUGridu = True
        ZadatBroj = Val(T2.Text)
        frmRobStampaDok.ShowDialog()
        StojiNaTB.Enabled = False
        T24.Enabled = True
        T24.Focus()

    End Sub

    ''' <summary>
    ''' Doubles any single quotes in vTabela so the name stays one SQL literal. The result is
    ''' checked through BrojRedovaW and RedW rather than PostojiTabelaW. When no row matches, the
    ''' boxes keep their current text.
    ''' </summary>
    Private Sub Parametri()
        Dim PostojiTabelaW As New DataTable
        strSQL = "SELECT * FROM RobParametri WHERE Posao = '" & Replace(vTabela & "", "'", "''") & "'"
        CitajTabelu(PostojiTabelaW, strSQL, " ")
        If BrojRedovaW > 0 Then
            T1.Text = Magacin
            T7.Text = RedW("VP")
            T8.Text = RedW("VD")
            T20.Text = Konto
        End If
    End Sub


    ''' <summary>
    ''' Shared by T1, T7, T8 and T10. The previously focused box is saved in vintIndexTB before
    ''' StojiNaTB takes the clicked one, and the clicked box's Name selects the case in TRAZI.
    ''' </summary>
    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T7.MouseDoubleClick, T8.MouseDoubleClick, T1.MouseDoubleClick, T10.MouseDoubleClick
        vintIndexTB = StojiNaTB
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        TRAZI(e)
    End Sub
    
    ''' <summary>
    ''' Each case follows one pattern. IzabranaSifra is cleared, then frmGridF2 is shown modally
    ''' with the query in strSQL. The box is overwritten only when a non-empty code comes back, so
    ''' closing the picker without a choice keeps the old value. T1_Enter runs whether or not a code
    ''' was picked. A field name with no matching case does nothing.
    ''' </summary>
    Private Sub TRAZI(ByVal e As System.EventArgs)
        Select Case ImePolja

            Case "T1" 'Robni racuni
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = vlngSIFRA_FIRME
                strSQL = "SELECT Sifra, Naziv, VRac FROM MatRac"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
                T1_Enter(StojiNaTB, e)

            Case "T7" 'Vrste promena u materijalnom poslovanju
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatVp"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
                T1_Enter(StojiNaTB, e)

            Case "T8" 'Departmani
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatVd"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
                T1_Enter(StojiNaTB, e)

            Case "T10" 'Komitenti
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatKomitent"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
                T1_Enter(StojiNaTB, e)

            Case "T15" 'Komitenti
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatKomitent"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
                T1_Enter(StojiNaTB, e)

            ' This case does not set strRedosled, so it keeps whatever the previous lookup left.
            ' It passes the T10 code through SifraKupac, and Val gives 0 when T10 is blank.
            Case "T19" 'Vozaci
                IzabranaSifra = ""
                FirmaDod = 100
                SifraKupac = Val(T10.Text) 'Posebno traza
                strSQL = "SELECT SifraVozaca, PrezimeIme FROM MatVozaca"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
                T1_Enter(StojiNaTB, e)

            Case "T20" 'Konta
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = 90
                strSQL = "SELECT Sifra, Naziv FROM MatKonto"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
                T1_Enter(StojiNaTB, e)

            Case "T24" 'Artikli
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = vlngSifarnik
                strSQL = "SELECT Sifra, Naziv, Jm FROM MatArtikla"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
                T1_Enter(StojiNaTB, e)

        End Select

    End Sub

    Private Sub NovToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NovToolStripMenuItem.Click
        cmdNov_Click(sender, e)
    End Sub

    Private Sub DopuniDokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DopuniDokumentToolStripMenuItem.Click
        cmdUnos_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Correction goes straight to Ispravka rather than through a button handler.
    ''' </summary>
    Private Sub IspraviDokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IspraviDokumentToolStripMenuItem.Click
        Ispravka()
    End Sub

    Private Sub IspraviZaglavljeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IspraviZaglavljeToolStripMenuItem.Click
        cmdIspravkaZaglavlja_Click(sender, e)
    End Sub

    Private Sub StampajDokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampajDokumentToolStripMenuItem.Click
        cmdStampa_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Deleting a line needs a loaded document. Without one, only a message is shown.
    ''' </summary>
    Private Sub BrisiStavkuToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrisiStavkuToolStripMenuItem.Click
        If vbooPostoji Then
            BrisiZapis()
        Else
            MsgBox("DOKUMENAT ne postoji!", MsgBoxStyle.Information, "Brisanje STAVKI")

        End If
    End Sub

    ''' <summary>
    ''' Acts only in correction mode on a loaded document. RowIndex is -1 for the column header, and
    ''' that value is rejected before myTable1 is indexed. KontoStari and TekuciRed are stored
    ''' before PrikaziZapis shows the row.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If vbooIspravka And vbooPostoji Then
            inde = 0 : inde = e.RowIndex
            If inde < 0 Then Exit Sub
            Red1 = myTable1.Rows(inde)
            KontoStari = Red1("Konto")
            TekuciRed = inde
            PrikaziZapis(0)
            StojiNaTB.Focus()
        End If
    End Sub

    Private Sub LagerListaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LagerListaToolStripMenuItem.Click
        frmMagLagerL.ShowDialog()
    End Sub

    Private Sub KarticaRobeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KarticaRobeToolStripMenuItem.Click
        frmMagKartica.ShowDialog()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' On closing, clears Mag and calls CloseMinForma before disposing the form.
    ''' </summary>
    Private Sub frmMagOtp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Mag = False
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every resize is handed to MinMaxForma.
    ''' </summary>
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub
    ''' <summary>
    ''' The document number goes from T2 through AtestBrDok. The wait cursor stays on while the
    ''' attest form is open modally and is reset after it closes.
    ''' </summary>
    Private Sub cmdStampaAtesta_Click(sender As Object, e As EventArgs) Handles cmdStampaAtesta.Click
        AtestBrDok = Val(T2.Text)
        Me.Cursor = Cursors.WaitCursor
        frmMagAtest.ShowDialog()
        Me.Cursor = Cursors.Default
        StojiNaTB.Focus()
    End Sub

   
End Class
