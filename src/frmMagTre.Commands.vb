' Handles the commands of a stock document form: deleting one item, rewriting the header of every
' item, switching between entry and correction modes, starting a new document, printing and code
' lookups. Any change to a saved row follows the same order. NapuniCenu copies the row into c,
' IzmenaLagera reverses its stock, the row is changed, and FizickiUpis saves myTable1. The save is
' retried while Greska stays set, and stock is booked back from the saved copies of c if it never
' succeeds. Shared fields tie the handlers together: vbooIspravka and vbooPostoji gate every
' change, TekuciRed, BrojRedova and Red1 track the current row, and StojiNaTB, vintIndexTB and
' ImePolja track the text boxes being worked on.
Option Strict Off
Option Explicit On

Partial Public Class frmMagTre
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the current row only when a document exists and the form is in correction mode;
    ''' otherwise it only tells the user which of the two conditions is missing.
    ''' </summary>
    Private Sub BrisiZapis()
        If vbooIspravka And vbooPostoji Then
            'podesavanja
            PaziMag = Val(T1.Text)
            KojiMag = 0

            ' KontoStari is the Konto read from the row when it became current, so stock is
            ' reversed under the account the row was booked with, not whatever is typed in the
            ' form now.
            PaziKonto = KontoStari
            ' NapuniCenu must read Red1 before Red1.Delete, because a deleted DataRow's current
            ' values can no longer be read.
            NapuniCenu()

            'Ulaz po staroj MARZI
            IzmenaLagera("-")
            ' A failed stock change closes the form before the row is touched, so table and stock
            ' stay in step.
            If Not Ispravno Then
                Me.Close()
                Exit Sub
            End If
            ' Keeps c as it stood after the reversal, so the same amounts can be booked back with
            ' "+" if the save fails.
            c_Stari = c

            'BRISANJE
            Red1.Delete()

            'upis promena 
            Gre = 0
            ' The whole table is saved again while Greska stays set, at most ten times. Gre = 10
            ' with Greska still set is taken to mean the write did not go through.
            Do
                FizickiUpis(myTable1)
                If Not Ispravno Then
                    Me.Close()
                End If
                Gre = Gre + 1
                If Gre = 10 Then Exit Do
            Loop While Greska

            ' The row stays deleted in myTable1, but its stock is restored from c_Stari, which
            ' undoes the earlier "-". Ispravno is then cleared and the form closes.
            If Gre = 10 And Greska Then
                c = c_Stari

                IzmenaLagera("+")
                If Not Ispravno Then
                    Me.Close()
                End If
                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Ispravno = False
                Me.Close()
                Exit Sub
            End If

            ' After a successful save, one item fewer remains. When none are left, the form is
            ' cleared and returned to entry mode, every command that needs an existing document is
            ' disabled, and only T1 is open for input.
            BrojRedova = BrojRedova - 1
            If BrojRedova = 0 Then
                BrisiFormu(2)
                Unos()

                cmdStampa.Enabled = False
                cmdIspravka.Enabled = False
                cmdNov.Enabled = False
                cmdIspravkaZaglavlja.Enabled = False
                StampajDokumentToolStripMenuItem.Enabled = False
                IspraviDokumentToolStripMenuItem.Enabled = False
                NovToolStripMenuItem.Enabled = False
                IspraviZaglavljeToolStripMenuItem.Enabled = False
                BrisiStavkuToolStripMenuItem.Enabled = False

                StojiNaTB.Enabled = False
                T1.Enabled = True
                T1.Focus()
            Else
                ' Otherwise the row before the deleted one becomes current, clamped at 0. Deleting
                ' row 2 makes row 1 current; deleting row 0 leaves TekuciRed at 0. KontoStari is
                ' refreshed so the next delete or correction reverses stock under that row's
                ' Konto.
                TekuciRed = TekuciRed - 1
                If TekuciRed < 0 Then TekuciRed = 0
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")

                PrikaziZapis(0)
            End If
        Else
            If Not vbooIspravka Then
                MsgBox("Predjite u MOD ZA ISPRAVKU I BRISANJE. Pritisnite F6 !", MsgBoxStyle.Information, "Brisanje stavke")

            Else
                If Not vbooPostoji Then
                    MsgBox("Dokument (STAVKA) ne postoji !", MsgBoxStyle.Information, "Brisanje stavke")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the lookup fields of c from the firm, PaziMag, T12 and T13, with an empty lot (blank
    ''' shelf, year and number 0), then calls CitajCenu. Its vStanje result is shown in lb11. In
    ''' entry mode only, vCena also prefills T15 and is passed to Izgled.
    ''' </summary>
    Private Sub CitCenu()
        'Cita cenu soptvenika
        c.Firma = vlngSIFRA_FIRME
        c.Magacin = CInt(PaziMag)
        c.Konto = T12.Text
        c.SifArtikla = T13.Text
        ' A requisition names no lot: its stock is kept under the lot with no shelf, year or number.
        c.RegalnoMesto = "" : c.GODINA = 0 : c.BROJNABAVKE = 0
        CitajCenu()
        lb11.Text = vStanje
        If Not vbooIspravka Then
            T15.Text = vCena        'NABAVNA CENA ZA ALL RABATE
            Izgled("T15", 2)
        End If
    End Sub

    ''' <summary>
    ''' Loads c from Red1, taking warehouse and Konto from PaziMag and PaziKonto, so callers must
    ''' set those two first. Kolicina goes into Izlaz and VpVrednost into Pot, and every other
    ''' amount and flag starts at zero. The direction of the booking is left to the sign the caller
    ''' passes to IzmenaLagera.
    ''' </summary>
    Private Sub NapuniCenu()
        'Napunjava STRUKTURU CenaMag
        With Red1
            c.Firma = .Item("Firma")
            c.Magacin = CInt(PaziMag)
            c.Konto = CInt(PaziKonto)
            c.SifArtikla = .Item("SifArtikla")
            c.RegalnoMesto = "" : c.GODINA = 0 : c.BROJNABAVKE = 0
            c.DatVeliko = .Item("DatDokumenta")
            c.CenaVeliko = 0
            c.MarzaVeliko = 0
            c.Ztv = 0
            c.Izlaz = .Item("Kolicina")
            c.Ulaz = 0
            c.Pot = .Item("VpVrednost")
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
    ''' Rebinds the grid to myTable1, selects and scrolls to TekuciRed, then calls KontoCit.
    ''' TekuciRed must be a valid row index, or Rows(TekuciRed) throws.
    ''' </summary>
    Private Sub NalogGrid()
        'Popunjava GRID podacima
        DataGridView1.DataSource = myTable1
        DataGridView1.ClearSelection()
        DataGridView1.Rows(TekuciRed).Selected = True

        DataGridView1.FirstDisplayedScrollingRowIndex = TekuciRed

        KontoCit()

    End Sub
  
    ''' <summary>
    ''' Backspace always passes, and "[" is always discarded. The other characters are filtered by
    ''' ImePolja, not by sender. Setting KeyChar to Chr(0) drops the key.
    ''' </summary>
    Private Sub T1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T0.KeyPress, T3.KeyPress, T4.KeyPress, T5.KeyPress, T6.KeyPress, T2.KeyPress, T1.KeyPress, T7.KeyPress, T8.KeyPress, T9.KeyPress, T10.KeyPress, T11.KeyPress, T13.KeyPress, T14.KeyPress, T15.KeyPress, T12.KeyPress, T16.KeyPress

        If e.KeyChar = vbBack Then
        Else
            If e.KeyChar = "[" Then e.KeyChar = Chr(0)

            If ImePolja = "T1" Or ImePolja = "T2" Or _
                ImePolja = "T4" Or ImePolja = "T5" Or _
                ImePolja = "T6" Or ImePolja = "T7" Or _
                ImePolja = "T8" Or ImePolja = "T9" Or _
                ImePolja = "T12" Then

                ' Integer fields accept digits only, so typing "." into T12 is dropped.
                strCeliBrojevi = "0123456789"
                If InStr(strCeliBrojevi, e.KeyChar) = 0 Then
                    e.KeyChar = Chr(0)
                End If
            End If
            ' These two fields also accept ".", so "12.5" can be typed; a second "." is not
            ' blocked here.
            If ImePolja = "T15" Or ImePolja = "T16" Then
                strCeliBrojevi = ".0123456789"
                If InStr(strCeliBrojevi, e.KeyChar) = 0 Then
                    e.KeyChar = Chr(0)
                End If
            End If
            ' T14 also accepts "-", so a minus is kept here but dropped in T15.
            If ImePolja = "T14" Then
                strCeliBrojevi = ".-0123456789"
                If InStr(strCeliBrojevi, e.KeyChar) = 0 Then
                    e.KeyChar = Chr(0)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Remembers the entered box in StojiNaTB, selects its whole text so that typing replaces it,
    ''' and marks it yellow.
    ''' </summary>
    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Enter, T3.Enter, T4.Enter, T5.Enter, T6.Enter, T2.Enter, T1.Enter, T7.Enter, T8.Enter, T9.Enter, T10.Enter, T11.Enter, T13.Enter, T14.Enter, T15.Enter, T12.Enter, T16.Enter
        StojiNaTB = sender
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub

    ''' <summary>
    ''' The box being left is stored in vintIndexTB, which other commands later disable or refocus.
    ''' </summary>
    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Leave, T3.Leave, T4.Leave, T5.Leave, T6.Leave, T2.Leave, T1.Leave, T7.Leave, T8.Leave, T9.Leave, T10.Leave, T11.Leave, T13.Leave, T14.Leave, T15.Leave, T12.Leave, T16.Leave
        StojiNaTB.BackColor = Color.White
        vintIndexTB = StojiNaTB
    End Sub

    Private Sub cmdIspravka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravka.Click
        Ispravka()
     
    End Sub

    ''' <summary>
    ''' Enters correction mode only for an existing document. It enables delete, header correction
    ''' and supplement, then makes the last row (BrojRedova - 1) current. For 4 items that is row 3.
    ''' </summary>
    Private Sub Ispravka()

        If Not vbooPostoji Then
            MsgBox("STAVKA ne postoji i zato ne mozete uci u MOD ZA ISPRAVKU I BRISANJE !", MsgBoxStyle.Information, "Unosenje dokumenata")
            vintIndexTB.Focus()
            Exit Sub
        Else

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

            If vbooPostoji Then
                'Posedovanje potrebno da bi se upisala vrednost starog konta
                TekuciRed = BrojRedova - 1
                Red1 = myTable1.Rows(TekuciRed)
                KontoStari = Red1.Item("Konto")
                PrikaziZapis(0)
            End If

            StojiNaTB.BackColor = Color.White
            ' The last edited box is locked, and input moves to IdiNaTxt.
            StojiNaTB.Enabled = False
            IdiNaTxt.Enabled = True
            IdiNaTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless a document exists and the form is in correction mode.
    ''' </summary>
    Private Sub cmdIspravkaZaglavlja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIspravkaZaglavlja.Click

        If Not vbooPostoji Then
        Else

            If Not vbooIspravka Then
                Exit Sub
            End If
            ' For every item, stock is reversed with the stored header, the row takes the new
            ' header, and stock is re-applied with the new values. Each item is booked under
            ' its own Konto column, not under KontoStari.
            For Index As Integer = 0 To BrojRedova - 1
                Red1 = myTable1.Rows(Index)
                'podesavanja
                PaziMag = Red1.Item("Magacin")
                KojiMag = 0
                PaziKonto = Red1.Item("Konto")
                NapuniCenu()
                'ulaz po novoj marzi
                IzmenaLagera("-")
                If Not Ispravno Then
                    Me.Close()
                    Exit Sub
                End If
                ' c_Stari holds this item's reversal, and c_Novi below holds its rebooking. If the
                ' save fails, both are undone: the old amounts are added back and the new ones
                ' removed.
                c_Stari = c
                ''ispravka
                With Red1
                    ' The date string joins T5, T4 and T6 with slashes. DateValue interprets it by
                    ' the current culture's date order, so that order decides which box is read as
                    ' day and which as month.
                    DatKal1 = T5.Text + "/" + T4.Text + "/" + T6.Text
                    .Item("DatDokumenta") = DateValue(DatKal1)
                    .Item("BrojDokDrugi") = T3.Text & " "
                    .Item("Vd") = Val(T8.Text)
                    .Item("Nalog") = Val(T9.Text)
                    .Item("Vp") = Val(T7.Text)
                    .Item("Napomena") = T10.Text & " "
                    .Item("Napomena1") = T11.Text & " "
                End With
                'podesavanja
                PaziMag = Red1.Item("Magacin")
                KojiMag = 0
                PaziKonto = Red1.Item("Konto")
                NapuniCenu()
                'Ulaz po staroj MARZI
                IzmenaLagera("+")
                If Not Ispravno Then
                    Me.Close()
                    Exit Sub
                End If

                c_Novi = c
                ' Each pass saves the whole myTable1. If item 3 fails, items 0 to 2 are already
                ' saved with the new header and stay that way.
                Gre = 0
                Do
                    FizickiUpis(myTable1)
                    If Not Ispravno Then
                        Me.Close()
                    End If
                    Gre = Gre + 1
                    If Gre = 10 Then Exit Do
                Loop While Greska

                If Gre = 10 And Greska Then

                    c = c_Stari

                    IzmenaLagera("+")
                    If Not Ispravno Then
                        Me.Close()
                    End If


                    c = c_Novi
                    IzmenaLagera("-")
                    If Not Ispravno Then
                        Me.Close()
                    End If

                    MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                    Ispravno = False
                    Me.Close()
                    Exit Sub
                End If


            Next Index
            ' Rebinds and repositions the grid after all items are rewritten; TekuciRed is not
            ' changed by the loop.
            NalogGrid()

            vintIndexTB.Enabled = False
            IdiNaTxt.Enabled = True
            IdiNaTxt.Focus()



        End If
    End Sub

    Private Sub cmdUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnos.Click

        cmdIspravkaZaglavlja.Enabled = False
        Unos()
       
    End Sub

    ''' <summary>
    ''' Leaves correction mode, so items typed next are entries. It re-enables the correction
    ''' command, disables commands that only make sense in correction, clears the form with
    ''' BrisiFormu(13) and moves input to IdiNaTxt.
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
        BrisiFormu(13)
        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' Resets to a state with no document. Every command is disabled until T1 is filled, the form
    ''' is cleared and the labels lb9 and lb10 are emptied. Najveca is then called with vTabela and
    ''' Magacin.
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

        Najveca(vTabela, Magacin)
    End Sub

    ''' <summary>
    ''' The flags and ZadatBroj, taken from T2 through Val, are set before frmRobStampaDok opens.
    ''' After the dialog closes, input moves to T13.
    ''' </summary>
    Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click

        StampaIzGrida = False
        DugmeUGridu = True
        ZadatBroj = Val(T2.Text)
        frmRobStampaDok.ShowDialog()

        StojiNaTB.Enabled = False
        T13.Enabled = True
        T13.Focus()

    End Sub

    ''' <summary>
    ''' The RobParametri row is read through BrojRedovaW and RedW rather than myTableParametri.
    ''' Single quotes in vTabela are doubled so the value stays inside the SQL literal. T1 and T12
    ''' take Magacin and Konto, not values from the row.
    ''' </summary>
    Private Sub Parametri()
        Dim myTableParametri As New DataTable()

        strSQL = "SELECT * FROM RobParametri WHERE Posao = '" & Replace(vTabela, "'", "''") & "'"

        CitajTabelu(myTableParametri, strSQL, " ")
        If BrojRedovaW > 0 Then
            T1.Text = CStr(Magacin)
            T7.Text = CStr(RedW.Item("VP"))
            T8.Text = CStr(RedW.Item("VD"))
            T12.Text = Konto
        End If

    End Sub

    ''' <summary>
    ''' The previous box is saved to vintIndexTB before StojiNaTB moves to the clicked one. Its name
    ''' becomes ImePolja, which also selects the KeyPress filter afterwards.
    ''' </summary>
    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T1.MouseDoubleClick, T7.MouseDoubleClick, T8.MouseDoubleClick, T13.MouseDoubleClick, T12.MouseDoubleClick
        vintIndexTB = StojiNaTB
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        TRAZI(e)
    End Sub

    ''' <summary>
    ''' Each case sets strSQL, strRedosled and FirmaDod for frmGridF2. A picked code replaces the
    ''' box text only when IzabranaSifra is not empty, so closing the dialog without a choice keeps
    ''' the old text. T1_Enter then reselects and highlights the box.
    ''' </summary>
    Private Sub TRAZI(ByVal e As EventArgs)
        Select Case ImePolja
            Case "T1"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = CStr(vlngSIFRA_FIRME)
                strSQL = "SELECT Sifra, Naziv, VRac FROM MatRac"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

            Case "T7"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatVp"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

            Case "T8"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatVd"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

            Case "T12"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = CStr(90)
                strSQL = "SELECT Sifra, Naziv FROM MatKonto"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

            Case "T13"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = CStr(vlngSifarnik)
                strSQL = "SELECT Sifra, Naziv, Jm FROM MatArtikla"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

        End Select
    End Sub

    Private Sub NovToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NovToolStripMenuItem.Click
        cmdNov_Click(sender, e)
    End Sub

    Private Sub DopuniDokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DopuniDokumentToolStripMenuItem.Click
        cmdUnos_Click(sender, e)
    End Sub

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
    ''' Checks only vbooPostoji; BrisiZapis checks vbooIspravka itself and explains if the form is
    ''' not in correction mode.
    ''' </summary>
    Private Sub BrisiStavkuToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrisiStavkuToolStripMenuItem.Click
        If vbooPostoji Then

            BrisiZapis()
        Else
            MsgBox("DOKUMENAT ne postoji!", MsgBoxStyle.Information, "Brisanje STAVKI")
        End If
    End Sub

    ''' <summary>
    ''' Only in correction mode with a document. A click on the column header gives RowIndex -1 and
    ''' is ignored. A data row becomes current, and its Konto becomes KontoStari for the next
    ''' change.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If vbooIspravka And vbooPostoji Then
            inde = 0
            inde = e.RowIndex
            If inde < 0 Then
                Exit Sub
            Else
                Red1 = myTable1.Rows(inde)
                KontoStari = Red1.Item("Konto")
                TekuciRed = inde
                PrikaziZapis(0)
                StojiNaTB.Focus()
            End If
        End If
    End Sub

    Private Sub LagerListaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LagerListaToolStripMenuItem.Click
        frmMagLagerL.ShowDialog()
    End Sub

    Private Sub KarticaRobeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KarticaRobeToolStripMenuItem.Click
        frmMagKartica.ShowDialog()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears Mag and hands the form to CloseMinForma when it closes.
    ''' </summary>
    Private Sub frmMagOtp_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Mag = False
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every resize is passed to MinMaxForma.
    ''' </summary>
    Private Sub ResizeMinMax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub
End Class
