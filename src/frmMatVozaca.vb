''' <summary>
''' Maintains drivers stored per firm and per partner code. T1 picks the partner and T2 the driver
''' code. T3 to T5 hold the name, ID card number and vehicle registration. Enter moves through the
''' fields. Enter on T2 reads the record into myTable1 and sets vbooZapisPostoji, and Enter on T5
''' writes it back through myAdapter, inserting or updating by that flag. F2 on T2 opens a lookup
''' list, F11 deletes the shown driver after confirmation, and lbl21 shows the highest driver code
''' for the partner.
''' </summary>
Public Class frmMatVozaca

    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim BrojRedova As Integer
    ''' <summary>
    ''' Set by PrikaziZapis. It decides insert versus update in UpisiZapis and whether F11 may
    ''' delete.
    ''' </summary>
    Dim vbooZapisPostoji As Boolean

    Private Sub frmMatVozaca_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' NazivForme points at the active form, so it is reset on each activation as well as on
        ' load.
        NazivForme = Me
    End Sub

    Private Sub frmMatVozaca_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NazivForme = Me
        ' The driver belongs to the partner of the dispatch note that opened this screen.
        If SifraKupac <> 0 Then T1.Text = SifraKupac
    End Sub

    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown, T5.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' A zero or non-numeric partner code keeps focus on T1, since Val gives 0
                        ' for both.
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        SifraKupac = Val(T1.Text)
                        ' Shows the highest driver code already used for this partner before a
                        ' driver code is typed.
                        NajvecaSifra()
                        Skok(StojiNaTB)
                    Case "T2"
                        If Val(StojiNaTB.Text) = 0 Then Exit Sub
                        PrikaziZapis(CInt(Val(StojiNaTB.Text)))
                        Skok(StojiNaTB)
                    Case "T3"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                            Exit Sub
                        End If
                        Skok(StojiNaTB)
                    Case "T5"
                        ' Enter on the last field saves and returns to the code for the next record.
                        T5.Enabled = False
                        T2.Enabled = True
                        T2.Focus()
                        UpisiZapis()
                        BrisiFormu(1)
                    Case Else
                        Skok(StojiNaTB)
                End Select
            Case Keys.Escape
                If ImePolja = "T1" Then Me.Close() Else Nazad(StojiNaTB)
            Case Keys.F2
                vintIndexTB = StojiNaTB
                TRAZI(e)
            Case Keys.F11
                ' Deletion is refused on the key fields, since T1 and T2 only select the record.
                If ImePolja <> "T1" And ImePolja <> "T2" Then
                    If vbooZapisPostoji Then
                        BrisiZapis()
                        ' BrisiZapis leaves the flag True when the user answers No, so the form
                        ' stays as it is.
                        If vbooZapisPostoji Then Exit Sub
                        BrisiFormu(1)
                        StojiNaTB.Enabled = False
                        T2.Enabled = True
                        T2.Focus()
                    Else
                        MsgBox("Vozac ne postoji!", MsgBoxStyle.Information, "Brisanje vozaca")
                    End If
                End If
            Case Keys.F12
                cmdKraj_Click(cmdKraj, New System.EventArgs)
        End Select
    End Sub

    Private Sub PrikaziZapis(ByVal vvarSifra As Integer)
        ' The driver is matched by firm, the partner code in T1 and the driver code. The outcome
        ' is read from BrojRedovaW and RedW after the query.
        CitajTabeluP(myTable1, "SELECT * FROM MatVozaca WHERE Firma = ? AND SifraKupca = ? AND SifraVozaca = ?", vlngSIFRA_FIRME, CInt(Val(T1.Text)), vvarSifra)
        BrojRedova = BrojRedovaW
        If BrojRedova = 0 Then
            ' With no match, the data fields are cleared so a new driver can be typed under this
            ' code.
            BrisiFormu(2)
            vbooZapisPostoji = False
        Else
            Red1 = RedW
            T3.Text = Red1("PrezimeIme")
            T4.Text = Red1("BrojLK")
            T5.Text = Red1("RegistracijaVozila")
            vbooZapisPostoji = True
        End If
    End Sub

    Private Sub UpisiZapis()
        If vbooZapisPostoji = False Then
            ' A new row gets its key columns only here, while an existing row keeps the key it was
            ' read with.
            Red1 = myTable1.NewRow
            Red1("Firma") = vlngSIFRA_FIRME
            Red1("SifraKupca") = CInt(Val(T1.Text))
            Red1("SifraVozaca") = CInt(Val(T2.Text))
        End If
        Red1("PrezimeIme") = T3.Text
        Red1("BrojLK") = T4.Text
        Red1("RegistracijaVozila") = T5.Text
        If vbooZapisPostoji = False Then myTable1.Rows.Add(Red1)
        ' The table holds either the newly added row or the changed loaded row, so one Update call
        ' performs the insert or the update.
        myAdapter.Update(myTable1)
        ' Refreshes lbl21, since a new code may now be the highest.
        NajvecaSifra()
    End Sub

    Private Sub BrisiZapis()
        ' 308 is 4 + 48 + 256: Yes/No buttons, an exclamation icon and No as the default, so a
        ' stray Enter does not delete.
        If MsgBox("Da li ste sigurni ?", 308, "Brisanje vozaca") = MsgBoxResult.No Then Exit Sub
        ' Marks the first row read for the current key, and the Update call then applies the
        ' deletion.
        myTable1.Rows(0).Delete()
        myAdapter.Update(myTable1)
        NajvecaSifra()
        vbooZapisPostoji = False
    End Sub

    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T1.KeyPress, T2.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then Exit Sub
        ' Only digits and Backspace reach T1 and T2. Any other character is blanked.
        If InStr("0123456789", e.KeyChar) = 0 Then e.KeyChar = ""
    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Enter, T2.Enter, T3.Enter, T4.Enter, T5.Enter
        StojiNaTB = sender
        ' Selecting all the text lets typing replace the old value, and the yellow colour marks
        ' the active field.
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Leave, T2.Leave, T3.Leave, T4.Leave, T5.Leave
        ' Uses StojiNaTB, the field set on entry, rather than sender.
        StojiNaTB.BackColor = Color.White
    End Sub

    Private Sub NajvecaSifra()
        Dim myTableU As New DataTable
        CitajTabeluP(myTableU, "SELECT MAX(SifraVozaca) AS NajvecaSifra FROM MatVozaca WHERE Firma = ? AND SifraKupca = ?", vlngSIFRA_FIRME, CInt(Val(T1.Text)))
        ' MAX over no rows gives one row holding DBNull, which is shown as NE POSTOJI. Drivers 1,
        ' 2 and 5 give 5.
        lbl21.Text = If(IsDBNull(RedW("NajvecaSifra")), "NE POSTOJI", RedW("NajvecaSifra").ToString)
    End Sub

    Private Sub TRAZI(ByVal e As System.EventArgs)
        If ImePolja = "T2" Then
            ' Cleared first, so closing the list without a choice leaves an empty code, which Val
            ' turns into 0 for PrikaziZapis.
            IzabranaSifra = ""
            ' strRedosled, FirmaDod and strSQL are set just before frmGridF2 is shown, and the
            ' chosen code comes back in IzabranaSifra.
            strRedosled = "PrezimeIme"
            FirmaDod = "100"
            strSQL = "SELECT SifraVozaca, PrezimeIme, BrojLK FROM MatVozaca"
            frmGridF2.ShowDialog()
            T2.Text = IzabranaSifra
            PrikaziZapis(CInt(Val(IzabranaSifra)))
        End If
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMatVozaca_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The instance is disposed after closing, so it cannot be shown again.
        CloseMinForma(Me)
        Me.Dispose()
    End Sub

End Class
