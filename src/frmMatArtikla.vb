''' <summary>
''' Maintains article rows of MatArtikla for the company in vlngSifarnik, entirely from the keyboard
''' across boxes T1 to T11. Enter on T1 loads a code, Enter moves from field to field, Enter on T11
''' saves, F11 deletes, F2 searches and Escape steps back or closes. PrikaziZapis sets the row Red1
''' and the flag vbooZapisPostoji, which decide whether UpisiZapis inserts or updates and whether
''' deletion is allowed. A code must therefore be loaded before it is saved or deleted.
''' </summary>
Public Class frmMatArtikla

    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim BrojRedova As Integer
    ''' <summary>
    ''' Set True when PrikaziZapis finds a row, and False when it finds none or a delete completes;
    ''' UpisiZapis updates Red1 when True and inserts a new row when False.
    ''' </summary>
    Dim vbooZapisPostoji As Boolean

    Private Sub frmMatArtikla_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Reassigned on every activation so that shared code using NazivForme sees this form while
        ' it has focus.
        NazivForme = Me
    End Sub

    Private Sub frmMatArtikla_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NazivForme = Me
        NajvecaSifra()
    End Sub

    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown, T5.KeyDown, T6.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, T10.KeyDown, T11.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' Article codes are text, kept in upper case.
                        StojiNaTB.Text = UCase(Trim(StojiNaTB.Text))
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                            Exit Sub
                        End If
                        PrikaziZapis(StojiNaTB.Text)
                        Skok(StojiNaTB)
                    Case "T2", "T3"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                            Exit Sub
                        End If
                        Skok(StojiNaTB)
                    Case "T11"
                        ' Enter on the last field saves and returns to the code for the next record.
                        T11.Enabled = False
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
                If ImePolja <> "T1" Then
                    If vbooZapisPostoji Then
                        BrisiZapis()
                        ' If the user answers No in BrisiZapis, the flag stays True and the form
                        ' is left as it is.
                        If vbooZapisPostoji Then Exit Sub
                        BrisiFormu(0)
                        StojiNaTB.Enabled = False
                        T1.Enabled = True
                        T1.Focus()
                    Else
                        MsgBox("Artikal ne postoji!", MsgBoxStyle.Information, "Brisanje")
                    End If
                End If
            Case Keys.F12
                cmdKraj_Click(cmdKraj, New System.EventArgs)
        End Select
    End Sub

    Private Sub PrikaziZapis(ByVal vvarSifra As String)
        CitajTabeluP(myTable1, "SELECT * FROM MatArtikla WHERE Firma = ? AND Sifra = ?", vlngSifarnik, vvarSifra)
        ' The row count and the row are taken from the shared BrojRedovaW and RedW right after
        ' this query.
        BrojRedova = BrojRedovaW
        ' No row was found, so the flag turns False and the next save inserts a new row with this
        ' code.
        If BrojRedova = 0 Then
            BrisiFormu(1)
            vbooZapisPostoji = False
        Else
            Red1 = RedW
            T2.Text = Red1("Naziv")
            T3.Text = Red1("Jm")
            T4.Text = Red1("Tb")
            T5.Text = Red1("Tip")
            T6.Text = Red1("Indikator")
            T7.Text = Red1("IndikatorVA")
            T8.Text = Red1("Taksa")
            T9.Text = Red1("PlanskaCena")
            T10.Text = Red1("Tezina")
            T11.Text = Red1("Barkod")
            vbooZapisPostoji = True
        End If
    End Sub

    Private Sub UpisiZapis()
        ' Only a new record gets its key columns Firma and Sifra; an existing row keeps its key.
        If vbooZapisPostoji = False Then
            Red1 = myTable1.NewRow
            Red1("Firma") = vlngSifarnik
            Red1("Sifra") = T1.Text
        End If
        Red1("Naziv") = T2.Text
        Red1("Jm") = T3.Text
        ' Val turns the numeric boxes into numbers, so "12,5" gives 12 and an empty box gives 0.
        Red1("Tb") = Val(T4.Text)
        Red1("Tip") = Val(T5.Text)
        Red1("Indikator") = Val(T6.Text)
        Red1("IndikatorVA") = Val(T7.Text)
        Red1("Taksa") = Val(T8.Text)
        Red1("PlanskaCena") = Val(T9.Text)
        Red1("Tezina") = Val(T10.Text)
        Red1("Barkod") = T11.Text
        If vbooZapisPostoji = False Then myTable1.Rows.Add(Red1)
        myAdapter.Update(myTable1)
        NajvecaSifra()
    End Sub

    Private Sub BrisiZapis()
        If MsgBox("Da li ste sigurni ?", 308, "Brisanje") = MsgBoxResult.No Then Exit Sub
        ' Row 0 is the record PrikaziZapis loaded into myTable1 for this code.
        myTable1.Rows(0).Delete()
        myAdapter.Update(myTable1)
        NajvecaSifra()
        vbooZapisPostoji = False
    End Sub

    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T4.KeyPress, T5.KeyPress, T6.KeyPress, T7.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then Exit Sub
        ' InStr returns 0 for a non-digit such as "a", which is then replaced; "7" is found at
        ' position 8 and passes. Backspace is let through before this check.
        If InStr("0123456789", e.KeyChar) = 0 Then e.KeyChar = ""
    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Enter, T2.Enter, T3.Enter, T4.Enter, T5.Enter, T6.Enter, T7.Enter, T8.Enter, T9.Enter, T10.Enter, T11.Enter
        StojiNaTB = sender
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Leave, T2.Leave, T3.Leave, T4.Leave, T5.Leave, T6.Leave, T7.Leave, T8.Leave, T9.Leave, T10.Leave, T11.Leave
        ' StojiNaTB, not sender, is whitened; it is the box recorded by the last Enter or KeyDown.
        StojiNaTB.BackColor = Color.White
    End Sub

    Private Sub NajvecaSifra()
        Dim myTableU As New DataTable
        CitajTabeluP(myTableU, "SELECT MAX(Sifra) AS NajvecaSifra FROM MatArtikla WHERE Firma = ?", vlngSifarnik)
        ' MAX returns one row even when there are no articles, holding DBNull, which is shown as
        ' NE POSTOJI.
        lbl21.Text = If(IsDBNull(RedW("NajvecaSifra")), "NE POSTOJI", RedW("NajvecaSifra").ToString)
    End Sub

    Private Sub TRAZI(ByVal e As System.EventArgs)
        If ImePolja = "T1" Then
            ' Cleared first, so a search closed without a choice leaves T1 empty and PrikaziZapis
            ' looks up an empty code.
            IzabranaSifra = ""
            strRedosled = "Naziv"
            FirmaDod = vlngSifarnik
            strSQL = "SELECT Sifra, Naziv, Jm FROM MatArtikla"
            frmGridF2.ShowDialog()
            T1.Text = IzabranaSifra
            PrikaziZapis(IzabranaSifra)
        End If
    End Sub

    Private Sub cmdStampaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampaj.Click
        frmMatArtiklaSif.ShowDialog()
        T1.Enabled = True
        T1.Focus()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMatArtikla_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CloseMinForma(Me)
        Me.Dispose()
    End Sub

End Class
