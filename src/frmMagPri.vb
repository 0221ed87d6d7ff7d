' Form for one stock record list: rows from myTable1 are shown in DataGridView1, and
' double-clicking a row loads it for editing only while both vbooIspravka and vbooPostoji are
' true. TRAZI is the lookup path. It picks a query by the shared ImePolja name and sets the shared
' IzabranaSifra, strRedosled, FirmaDod and strSQL values. It then opens frmGridF2 modally, copies
' any chosen code into the focused box StojiNaTB and re-runs T1_Enter on it. Menu items open other
' forms modally, and closing clears the shared Mag flag before the form is released through
' CloseMinForma.
Partial Public Class frmMagPri
    Inherits System.Windows.Forms.Form

    Private myTable1 As New DataTable
    Private Red1 As DataRow
    Private vbooIspravka, vbooPostoji As Boolean
    Private TekuciRed As Int32
    Public WithEvents T18 As System.Windows.Forms.TextBox
    Public WithEvents T1 As System.Windows.Forms.TextBox
    Public WithEvents T8 As System.Windows.Forms.TextBox
    Public WithEvents T20 As System.Windows.Forms.TextBox
    Public WithEvents T7 As System.Windows.Forms.TextBox
    Public WithEvents T10 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each case differs only in the query and the FirmaDod value; all six assign the shared values
    ''' before the modal dialog opens, so a new lookup field needs the same order.
    ''' </summary>
    Private Sub TRAZI(ByVal e As EventArgs)
        Select Case ImePolja
            Case "T1"
                ' Clearing first means a dialog closed without a choice leaves Len at 0, so the
                ' box keeps its old text.
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = vlngSIFRA_FIRME
                strSQL = "SELECT Sifra, Naziv, VRac FROM MatRac"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                ' T1_Enter runs whether or not a code was chosen, with StojiNaTB as sender, so the
                ' box is always re-processed as if freshly entered.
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
            Case "T18"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = 90
                strSQL = "SELECT Sifra, Naziv FROM MatKonto"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)
            Case "T20"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = vlngSifarnik
                strSQL = "SELECT Sifra, Naziv, Jm FROM MatArtikla"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then StojiNaTB.Text = IzabranaSifra
                T1_Enter(StojiNaTB, e)
        End Select
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Outside edit mode with an existing record the double-click is ignored entirely.
        If (vbooIspravka = True And vbooPostoji = True) Then
            inde = 0
            inde = e.RowIndex
            ' RowIndex is -1 when the header is double-clicked, which has no data row.
            If inde < 0 Then
                Exit Sub
            End If
            Red1 = myTable1.Rows(inde)
            ' The row's Konto is saved in KontoStari and its index in TekuciRed before
            ' PrikaziZapis(0) shows the record.
            KontoStari = Red1("Konto")
            TekuciRed = inde
            PrikaziZapis(0)
            StojiNaTB.Focus()
        End If
    End Sub

    Private Sub KarticaRobeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KarticaRobeToolStripMenuItem.Click
        frmMagKartica.ShowDialog()
    End Sub

    Private Sub LagerListaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LagerListaToolStripMenuItem.Click
        frmMagLagerL.ShowDialog()
    End Sub
    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMagPri_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Mag is reset so other code sees this form as no longer open.
        Mag = False
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub

End Class
