''' <summary>
''' Lookup dialog that lists records whose chosen column starts with the typed text and hands back
''' the first-column value of the picked row. The base query comes from the shared strSQL. NaGrid
''' appends a WHERE and ORDER BY built from txtNaziv, FirmaDod, strRedosled and the radio button,
''' then fills myTable1 through CitajTabelu and binds it to the grid. Load uses the table named in
''' strSQL to decide which other column the radio button searches, and NaGrid runs again on
''' activation and on each text change. A click, Enter or the button stores the pick in
''' IzabranaSifra and closes the form; with no rows found they only close it.
''' </summary>
Public Class frmGridF2

    ''' <summary>
    ''' Refilled by every NaGrid call and kept bound as the grid's data source.
    ''' </summary>
    Dim myTable1 As New DataTable
    ''' <summary>
    ''' Copied from BrojRedovaW after each fill; zero makes the click, Enter and button paths close
    ''' without setting IzabranaSifra.
    ''' </summary>
    Dim BrojRedova As Integer

    Private Sub frmGridF2_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Call NaGrid()
    End Sub

    Private Sub frmGridF2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NazivForme = Me
        KojiBotton = " "
        RadioButton2.Enabled = False
        ' InStr returns 0 when the text is absent, so Or on the two positions is nonzero when
        ' either table name appears.
        If InStr(strSQL, "MatKomitent") Or InStr(strSQL, "MatFirma") Then
            RadioButton2.Enabled = True
            KojiBotton = "PIB"
            RadioButton2.Text = "Pib"
        End If

        ' Tested after the PIB case, so a query naming both tables ends up in GRUPA mode.
        If InStr(strSQL, "MatArtikla") Then
            RadioButton2.Enabled = True
            KojiBotton = "GRUPA"
            RadioButton2.Text = "Barkod"
        End If

        ' Stays disabled until NaGrid finds at least one row.
        cmdPrikazi.Enabled = False
    End Sub

    Private Sub txtNaziv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then Call cmdPrikazi_Click(sender, e)
    End Sub

    Private Sub txtNaziv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNaziv.KeyPress
        If e.KeyChar = Chr(8) Then
        Else
            ' InStr searches the whole pattern string, so typing [, >, ', < or ] is suppressed;
            ' Backspace is never filtered.
            strCeliBrojevi = "[>'<]"
            If InStr(strCeliBrojevi, e.KeyChar) <> 0 Then e.KeyChar = Chr(0) 'Disable invalid characters
            ' '*' becomes '%', the LIKE wildcard, so typing "ab*c" ends up searching "ab%c%".
            If e.KeyChar = "*" Then e.KeyChar = Chr(37)
        End If
    End Sub

    Private Sub txtNaziv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNaziv.TextChanged
        Call NaGrid()
    End Sub

    Private Sub DataGridView2_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEnter
        ' Remembers the last entered cell, whose row the button and Enter handlers read.
        Ee = e
    End Sub

    Private Sub DataGridView2_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If BrojRedova = 0 Then
            Me.Close()
        Else
            inde = 0
            inde = e.RowIndex
            ' RowIndex is -1 for a header click, which is ignored.
            If inde < 0 Then Exit Sub
            SadrzajCelije = DataGridView2.Rows(inde).Cells(0).Value
            IzabranaSifra = SadrzajCelije
            Me.Close()
        End If
    End Sub

    Private Sub DataGridView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        If e.KeyCode = Keys.Enter Then Call cmdPrikazi_Click(sender, e)
    End Sub

    Private Sub DataGridView2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyUp
        If e.KeyCode = Keys.Enter Then
            If BrojRedova = 0 Then
                Me.Close()
                Exit Sub
            End If
            inde = 0
            ' Reads the row above the last entered one; if that is row 0, inde becomes -1 and
            ' nothing is chosen.
            inde = Ee.RowIndex - 1
            If inde < 0 Then Exit Sub
            SadrzajCelije = DataGridView2.Rows(inde).Cells(0).Value
            IzabranaSifra = SadrzajCelije
            Me.Close()
        End If
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        If BrojRedova = 0 Then
            Me.Close()
        Else
            inde = 0
            inde = Ee.RowIndex
            If inde < 0 Then Exit Sub
            SadrzajCelije = DataGridView2.Rows(inde).Cells(0).Value
            ' An empty first cell leaves the form open with no selection.
            If SadrzajCelije = vbNullString Then Exit Sub
            IzabranaSifra = SadrzajCelije
            Me.Close()
        End If

    End Sub

    Private Sub NaGrid()
        Dim strSQLw As String
        Dim strNazivW As String

        ' Quotes are doubled and % appended to make a prefix match: "O'B" becomes "O''B%".
        strNazivW = txtNaziv.Text.Replace("'", "''") & "%"
        ' Without FirmaDod the radio button only switches to Pib, and only in PIB mode; Barkod
        ' needs the firm branch.
        If FirmaDod = "" Then
            strSQLw = strSQL + " WHERE Naziv LIKE '" & strNazivW & "' ORDER BY " & strRedosled & ""
            If RadioButton2.Checked = True Then
                If KojiBotton = "PIB" Then
                    strSQLw = strSQL + " WHERE Pib LIKE '" & strNazivW & "' ORDER BY " & strRedosled & ""
                End If
            End If

        Else
            strSQLw = strSQL + " WHERE  Firma = " & Val(FirmaDod) & " AND " +
                      "Naziv LIKE '" & strNazivW & "' ORDER BY " & strRedosled & ""
            If RadioButton2.Checked = True Then
                If KojiBotton = "GRUPA" Then
                    strSQLw = strSQL + " WHERE Firma = " & Val(FirmaDod) & " AND " +
                      "Barkod LIKE '" & strNazivW & "' ORDER BY " & strRedosled & ""
                End If
            End If


        End If

        ' Codes 90 and 100 replace whatever was built above, with their own columns and ordering.
        If Val(FirmaDod) = 90 Then strSQLw = strSQL + " WHERE Sifra LIKE '" & strNazivW & "' ORDER BY Sifra"

        If Val(FirmaDod) = 100 Then strSQLw = strSQL + " WHERE Firma = " & vlngSIFRA_FIRME & " and SifraKupca = " & SifraKupac & " and SifraVozaca LIKE '" & strNazivW & "' ORDER BY PrezimeIme"

        CitajTabelu(myTable1, strSQLw, " ")
        BrojRedova = BrojRedovaW
        DataGridView2.DataSource = myTable1
        ' Right-aligns the first column except in the Sifra search.
        If Val(FirmaDod) <> 90 Then
            DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End If
        DataGridView2.Columns(0).Width = 90
        DataGridView2.Columns(1).Width = 400

        If BrojRedova > 0 Then
            DataGridView2.Enabled = True
            cmdPrikazi.Enabled = True
            cmdPrikazi.Focus()
        Else
            DataGridView2.Enabled = False
            cmdPrikazi.Enabled = False
        End If
        Lbl2.Text = "Nadjeno: " & BrojRedova

        ' Keeps the control before the grid in tab order and moves focus to it.
        SkociNaTB = Me.GetNextControl(DataGridView2, False)
        Me.SelectNextControl(DataGridView2, False, True, True, False)
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        KojiBotton = " "
        Me.Close()
    End Sub

    Private Sub frmGridF2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs however the form closes, so KojiBotton is always reset.
        KojiBotton = " "
        Call CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call MinMaxForma(Me)
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        txtNaziv.Focus()
    End Sub

End Class
