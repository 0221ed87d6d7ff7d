' Handles the form's buttons, menu items and lookups for a document made of rows in myTable1. The
' shared flags vbooPostoji and vbooIspravka gate the actions: header correction copies the header
' text boxes into every row and writes each row through FizickiUpis with retries, while Unos and
' cmdNov switch modes by enabling and disabling controls. Double-clicking a lookup box stores the
' box in StojiNaTB, and TRAZI opens frmGridF2 with SQL set in shared fields, then copies the
' chosen code back. Menu items mostly forward to the matching button handlers.
Partial Public Class frmRobPredRac
    Inherits System.Windows.Forms.Form

    Private Sub cmdIspravkaZaglavlja_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdIspravkaZaglavlja.Click

        ' Runs only for an existing document that is in correction mode, and otherwise returns
        ' without any change.
        If vbooPostoji = False Then Exit Sub
        If vbooIspravka = False Then Exit Sub
        ' Every row gets the same header values, so all rows of the document stay consistent after
        ' the correction.
        For i As Integer = 0 To BrojRedova - 1
            Red1 = myTable1.Rows(i)
            PaziMag = Red1("Magacin")
            KojiMag = 0
            PaziKonto = KontoStari
            c = c_Stari
            With Red1
                ' DateValue parses the joined text by the current culture and throws if the pieces
                ' do not form a valid date.
                DatKal1 = T5.Text & "/" & T4.Text & "/" & T6.Text
                .Item("DatDokumenta") = DateValue(DatKal1)
                ' Val reads leading digits and returns 0 for non-numeric text, so "12ab" is stored
                ' as 12 and an empty box as 0.
                .Item("BrojDokDrugi") = Val(T3.Text)
                .Item("Vd") = Val(T8.Text)
                .Item("Nalog") = Val(T9.Text)
                .Item("Vp") = Val(T7.Text)
                .Item("SifKomitenta") = Val(T10.Text)
                .Item("BrojOtpremnice") = Val(T11.Text)
                DatKal2 = T13.Text & "/" & T12.Text & "/" & T14.Text
                .Item("DatumOtpremnice") = DateValue(DatKal2)
                .Item("SifraOtpreme") = Val(T15.Text)
                .Item("Napomena") = T16.Text & ""
                .Item("NacinPlacanja") = T17.Text & ""
                .Item("Dana") = Val(T18.Text)
                .Item("DatumValute") = DateValue(DatKal3)
                .Item("IndPor") = Val(T19.Text)
            End With
            PaziMag = Red1("Magacin")
            KojiMag = 0
            PaziKonto = KontoStari
            c = c_Novi
            Gre = 0
            ' Each pass writes the current row, and the loop repeats while Greska is set. Gre
            ' counts the attempts, so ten failures in a row end the loop with Gre = 10 and Greska
            ' still True.
            Do
                FizickiUpis(myTable1)
                If Ispravno = False Then Close()
                Gre = Gre + 1
                If Gre = 10 Then Exit Do
            Loop While Greska
            ' Reaching 10 with Greska still set means the last attempt failed. The user is told and the form
            ' closes.
            If Gre = 10 And Greska Then
                c = c_Stari
                c = c_Novi
                MessageBox.Show("Ne moze upis promena", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Ispravno = False
                Me.Close()
                Exit Sub
            End If
        Next

        ' Runs only after every row has been written, because any row that still fails after ten
        ' tries leaves the sub early.
        NalogGrid()

        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()

    End Sub

    Private Sub cmdUnos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUnos.Click
        Unos()
    End Sub
    ''' <summary>
    ''' Switches the form to entry mode by clearing the correction flag, enabling the correction
    ''' button and disabling header correction and item deletion, then clears the form and moves
    ''' focus to IdiNaTxt.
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
        BrisiFormu(21)
        vintIndexTB.Enabled = False
        IdiNaTxt.Enabled = True
        IdiNaTxt.Focus()
    End Sub

    ''' <summary>
    ''' Starts a new document by clearing both flags and disabling every action until entry begins
    ''' at T1, so no print, correction or deletion can run on a half-entered document.
    ''' </summary>
    Private Sub cmdNov_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNov.Click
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
    ''' Sets the shared values that frmRobStampaDok reads before it opens. Because ShowDialog is
    ''' modal, focus moves to T21 only after the print dialog closes.
    ''' </summary>
    Private Sub cmdStampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStampa.Click
        StampaIzGrida = False
        DugmeUGridu = True
        ZadatBroj = Val(T2.Text)
        frmRobStampaDok.ShowDialog()
        StojiNaTB.Enabled = False
        T21.Enabled = True
        T21.Focus()

    End Sub
    Private Sub Parametri()

        Dim vTabelaW As New DataTable
        ' Doubling single quotes keeps a value such as A'B inside the literal as 'A''B'.
        strSQL = "SELECT * " & _
                 "FROM RobParametri " & _
                 "WHERE Posao = '" & Replace(vTabela, "'", "''") & "'"

        CitajTabelu(vTabelaW, strSQL, " ")

        ' Reads the shared row count and row after CitajTabelu, and fills the defaults only when a
        ' RobParametri row for vTabela exists.
        If BrojRedovaW > 0 Then
            T1.Text = Magacin
            T7.Text = RedW("VP")
            T8.Text = RedW("VD")
            T20.Text = Konto
        End If

    End Sub
    ''' <summary>
    ''' One handler serves six lookup boxes. The previous box goes into vintIndexTB before StojiNaTB
    ''' takes the clicked box, and the box's Name picks the lookup in TRAZI.
    ''' </summary>
    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T21.MouseDoubleClick, T20.MouseDoubleClick, T10.MouseDoubleClick, T8.MouseDoubleClick, T7.MouseDoubleClick, T1.MouseDoubleClick

        vintIndexTB = StojiNaTB
        StojiNaTB = CType(sender, TextBox)
        ImePolja = StojiNaTB.Name
        TRAZI(e)

    End Sub
    ''' <summary>
    ''' Each case resets IzabranaSifra, sets the sort column, the FirmaDod filter and the query,
    ''' then opens frmGridF2 modally. The box changes only if a code came back, so closing the grid
    ''' without a choice keeps the old text. T1_Enter then runs with the box as sender so the usual
    ''' entry handling applies to the new value.
    ''' </summary>
    Private Sub TRAZI(ByVal e As EventArgs)

        Select Case ImePolja

            Case "T1"

                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = vlngSIFRA_FIRME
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

            Case "T10"

                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatKomitent"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

            Case "T15"

                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv FROM MatKomitent"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

            Case "T20"

                IzabranaSifra = ""
                strRedosled = "Naziv"
                ' Unlike the other cases, the account lookup passes this fixed numeric filter.
                FirmaDod = 99999999
                strSQL = "SELECT Sifra, Naziv FROM MatKonto"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

            Case "T21"

                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = vlngSifarnik
                strSQL = "SELECT Sifra, Naziv, Jm FROM MatArtikla"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)

        End Select

    End Sub
    ''' <summary>
    ''' Calls CloseMinForma while the form still exists, then disposes it.
    ''' </summary>
    Private Sub frmRobPredRac_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMinForma(Me)
        Me.Dispose()
    End Sub

    Private Sub NovToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NovToolStripMenuItem.Click
        cmdNov_Click(sender, e)
    End Sub

    Private Sub DopuniDokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DopuniDokumentToolStripMenuItem.Click
        cmdUnos_Click(sender, e)
    End Sub

    Private Sub IspraviDokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IspraviDokumentToolStripMenuItem.Click
        ' Unlike the other menu items, this one calls Ispravka directly instead of a button
        ' handler.
        Ispravka()
    End Sub

    Private Sub IspraviZaglavljeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IspraviZaglavljeToolStripMenuItem.Click
        cmdIspravkaZaglavlja_Click(sender, e)
    End Sub

    Private Sub StampajDokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampajDokumentToolStripMenuItem.Click
        cmdStampa_Click(sender, e)
    End Sub

    Private Sub BrisiStavkuToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrisiStavkuToolStripMenuItem.Click
        ' Deletion runs only for an existing document. Otherwise the user gets a message and
        ' nothing changes.
        If vbooPostoji = True Then
            BrisiZapis()
        Else
            MsgBox("DOKUMENAT ne postoji!", MsgBoxStyle.Information, "Brisanje STAVKI")
        End If
    End Sub
    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Close()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick

        ' Row editing by double-click works only in correction mode on an existing document.
        If vbooIspravka = True And vbooPostoji = True Then

            inde = 0
            inde = e.RowIndex

            ' A header-row click reports RowIndex -1, and this check stops it from indexing
            ' myTable1.Rows.
            If inde < 0 Then Exit Sub
            Red1 = myTable1.Rows(inde)
            ' The row's current account is saved in KontoStari before the record is shown, so the
            ' old value is still available when the row is written back. TekuciRed keeps the index
            ' for the later update.
            KontoStari = Red1("Konto")
            TekuciRed = inde
            PrikaziZapis(0)
            StojiNaTB.Focus()

        End If
    End Sub
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Every resize, including minimize and maximize, passes the form to MinMaxForma.
        MinMaxForma(Me)
    End Sub
End Class
