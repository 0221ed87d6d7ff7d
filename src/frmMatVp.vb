''' <summary>
''' Maintains the MatVp code list. Each record is keyed by a numeric Sifra of at most five digits
''' and holds a Naziv and an account code, KontoA. Enter on T1 reads the record into myTable1 and
''' sets vbooZapisPostoji. Enter on T2 requires a name, and Enter on T3 writes the record back
''' through myAdapter, inserting or updating by that flag. F2 on T1 opens a lookup list, F11 deletes
''' the shown record after confirmation, lbl21 shows the highest code, and the print button hands
''' the table name to frmMatSif.
''' </summary>
Public Class frmMatVp

    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim BrojRedova As Integer
    ''' <summary>
    ''' Set by PrikaziZapis. UpisiZapis inserts when it is False and updates when it is True, and
    ''' F11 deletes only when it is True.
    ''' </summary>
    Dim vbooZapisPostoji As Boolean

    Private Sub frmMatVp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        NazivForme = Me
    End Sub

    Private Sub frmMatVp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NazivForme = Me
        ' lbl21 shows the highest existing code as soon as the form opens, so a free code can be
        ' chosen.
        NajvecaSifra()
    End Sub

    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T2.KeyDown, T3.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' An empty code or one longer than five characters keeps focus on T1. With
                        ' digits only, codes stay at or below 99999.
                        If StojiNaTB.Text = "" Or Len(StojiNaTB.Text) > 5 Then
                            StojiNaTB.Focus()
                            Exit Sub
                        End If
                        ' Loads the record, or clears the other fields when none exists so a new
                        ' one can be typed.
                        PrikaziZapis(CInt(Val(StojiNaTB.Text)))
                        Skok(StojiNaTB)
                    Case "T2"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                            Exit Sub
                        End If
                        Skok(StojiNaTB)
                    Case "T3"
                        ' Enter on the last field saves and returns to the code for the next record.
                        T3.Enabled = False
                        T1.Enabled = True
                        T1.Focus()
                        UpisiZapis()
                        BrisiFormu(0)
                    Case Else
                        Skok(StojiNaTB)
                End Select
            Case Keys.Escape
                If ImePolja = "T1" Then Me.Close() Else Nazad(StojiNaTB)
            Case Keys.F2
                vintIndexTB = StojiNaTB
                TRAZI(e)
            Case Keys.F11
                ' T1 is the key field, so F11 there does nothing. Deletion works from T2 or T3.
                If ImePolja <> "T1" Then
                    If vbooZapisPostoji Then
                        BrisiZapis()
                        ' A flag that is still True means the user declined the confirmation.
                        If vbooZapisPostoji Then Exit Sub
                        BrisiFormu(0)
                        StojiNaTB.Enabled = False
                        T1.Enabled = True
                        T1.Focus()
                    Else
                        MsgBox("Vrsta promene ne postoji!", MsgBoxStyle.Information, "Brisanje")
                    End If
                End If
            Case Keys.F12
                cmdKraj_Click(cmdKraj, New System.EventArgs)
        End Select
    End Sub

    Private Sub PrikaziZapis(ByVal vvarSifra As Integer)
        ' The code alone selects the row. The outcome is taken from BrojRedovaW and RedW after the
        ' query.
        CitajTabeluP(myTable1, "SELECT * FROM MatVp WHERE Sifra = ?", vvarSifra)
        BrojRedova = BrojRedovaW
        If BrojRedova = 0 Then
            BrisiFormu(1)
            vbooZapisPostoji = False
        Else
            Red1 = RedW
            T2.Text = Red1("Naziv")
            T3.Text = Red1("KontoA")
            vbooZapisPostoji = True
        End If
    End Sub

    Private Sub UpisiZapis()
        If vbooZapisPostoji = False Then
            ' Sifra is set only for a new row, while an existing row keeps its code.
            Red1 = myTable1.NewRow
            Red1("Sifra") = CInt(Val(T1.Text))
        End If
        Red1("Naziv") = T2.Text
        Red1("KontoA") = T3.Text
        If vbooZapisPostoji = False Then myTable1.Rows.Add(Red1)
        ' Either the newly added row or the changed loaded row is pending, so this one call
        ' inserts or updates it.
        myAdapter.Update(myTable1)
        NajvecaSifra()
    End Sub

    Private Sub BrisiZapis()
        ' 308 is 4 + 48 + 256: Yes/No buttons, an exclamation icon and No as the default, so a
        ' stray Enter does not delete.
        If MsgBox("Da li ste sigurni ?", 308, "Brisanje") = MsgBoxResult.No Then Exit Sub
        ' Marks the first row read for the current code, and Update then applies the deletion.
        myTable1.Rows(0).Delete()
        myAdapter.Update(myTable1)
        NajvecaSifra()
        vbooZapisPostoji = False
    End Sub

    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T1.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then Exit Sub
        ' Only digits and Backspace pass. Other characters are blanked.
        If InStr("0123456789", e.KeyChar) = 0 Then e.KeyChar = ""
    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Enter, T2.Enter, T3.Enter
        StojiNaTB = sender
        ' The whole text is selected so that typing replaces the old value.
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Leave, T2.Leave, T3.Leave
        ' Resets the colour on StojiNaTB, the field set on entry, not on sender.
        StojiNaTB.BackColor = Color.White
    End Sub

    Private Sub NajvecaSifra()
        Dim myTableU As New DataTable
        CitajTabeluP(myTableU, "SELECT MAX(Sifra) AS NajvecaSifra FROM MatVp")
        ' With no rows, MAX gives DBNull, which is shown as NE POSTOJI. Codes 3, 7 and 12 give 12.
        lbl21.Text = If(IsDBNull(RedW("NajvecaSifra")), "NE POSTOJI", RedW("NajvecaSifra").ToString)
    End Sub

    Private Sub TRAZI(ByVal e As System.EventArgs)
        If ImePolja = "T1" Then
            ' Cleared before the dialog, so closing the list without a choice blanks T1 and
            ' PrikaziZapis gets 0.
            IzabranaSifra = ""
            strRedosled = "Naziv"
            FirmaDod = ""
            ' strRedosled, FirmaDod and strSQL are set just before frmGridF2 opens, and the chosen
            ' code comes back in IzabranaSifra.
            strSQL = "SELECT Sifra, Naziv, KontoA FROM MatVp"
            frmGridF2.ShowDialog()
            T1.Text = IzabranaSifra
            PrikaziZapis(CInt(Val(IzabranaSifra)))
        End If
    End Sub

    Private Sub cmdStampaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampaj.Click
        ' vTabelaP names the table for frmMatSif before it is shown modally.
        vTabelaP = "MatVp"
        frmMatSif.ShowDialog()
        ' After the modal dialog closes, entry resumes at the code field.
        T1.Enabled = True
        T1.Focus()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMatVp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The closed form is disposed, so this instance cannot be reopened.
        CloseMinForma(Me)
        Me.Dispose()
    End Sub

End Class
