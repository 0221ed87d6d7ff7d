''' <summary>
''' Maintains records of the MatKomitent table, keyed by the numeric Sifra, through a
''' keyboard-driven form of 24 text boxes. Pressing Enter in T1 loads a code with PrikaziZapis: a
''' found row fills the form and sets vbooZapisPostoji, while a missing code clears the form for a
''' new entry. Enter moves through the fields, and Enter in T24 saves through UpisiZapis. F11 in
''' T2–T4 deletes through BrisiZapis, and F2 or a double-click on T1 opens a lookup grid. Saving and
''' deleting both rely on myTable1 and Red1 as left by PrikaziZapis, and both refresh the
''' highest-code label through NajvecaSifra.
''' </summary>
Public Class frmMatKomitent
    ''' <summary>
    ''' Passed to CitajTabelu by each query; UpisiZapis adds to it and BrisiZapis deletes from it,
    ''' and myAdapter.Update writes it back.
    ''' </summary>
    Dim myTable1 As New DataTable
    ''' <summary>
    ''' The row being edited: RedW after a successful read, or a fresh myTable1.NewRow when a new
    ''' code is entered.
    ''' </summary>
    Dim Red1 As DataRow
    Dim BrojRedova As Integer
    Dim gSQL As String
    ''' <summary>
    ''' Set True only when PrikaziZapis finds a row; it decides between insert and update on save,
    ''' and it gates deletion.
    ''' </summary>
    Dim vbooZapisPostoji As Boolean

    Sub New()
        MyBase.New()
        'This call is required by the designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Resets NazivForme whenever this form is activated, so the shared code refers to this form.
    ''' </summary>
    Private Sub frmMatKomitent_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        NazivForme = Me
    End Sub
    Private Sub frmMatKomitent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NazivForme = Me
        ' Shows the highest existing code in lbl21 on opening.
        Call NajvecaSifra()
    End Sub
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T16.KeyDown, T15.KeyDown, T14.KeyDown, T13.KeyDown, T18.KeyDown, T17.KeyDown, T12.KeyDown, T11.KeyDown, T10.KeyDown, T9.KeyDown, T8.KeyDown, T7.KeyDown, T6.KeyDown, T5.KeyDown, T4.KeyDown, T3.KeyDown, T2.KeyDown, T19.KeyDown, T20.KeyDown, T21.KeyDown, T22.KeyDown, T23.KeyDown, T24.KeyDown
        ' One handler serves all 24 boxes; StojiNaTB and ImePolja record which box raised the key,
        ' and the Select Case blocks branch on that name.
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' T1 needs 1 to 5 characters; since KeyPress admits only digits, the
                        ' largest code is 99999, which fits CInt.
                        If StojiNaTB.Text = "" Or Len(StojiNaTB.Text) > 5 Then StojiNaTB.Focus() : Exit Sub
                        ' Val turns the text into a number, e.g. "00042" becomes 42.
                        PrikaziZapis(CInt(Val(StojiNaTB.Text)))
                        Skok(StojiNaTB)
                    Case "T2"
                        If StojiNaTB.Text = "" Then StojiNaTB.Focus() : Exit Sub
                        Skok(StojiNaTB)
                    Case "T4"
                        ' Moves on only below 6 characters: "11000" (5) advances, "110000" stays.
                        If Len(StojiNaTB.Text) < 6 Then Skok(StojiNaTB)
                    Case "T11"
                        ' Only the exact uppercase codes DA, NE, OS or FL let Enter advance; any
                        ' other text keeps focus here.
                        If StojiNaTB.Text <> "DA" And StojiNaTB.Text <> "NE" And StojiNaTB.Text <> "OS" And StojiNaTB.Text <> "FL" Then Exit Sub
                        Skok(StojiNaTB)
                    Case "T23"
                        If Len(StojiNaTB.Text) < 2 Then Skok(StojiNaTB)
                    Case "T24"
                        ' T24 is the last field, so Enter returns to T1, saves the record, then
                        ' clears the form.
                        T24.Enabled = False
                        T1.Enabled = True
                        T1.Focus()
                        UpisiZapis()
                        BrisiFormu("0")
                    Case Else : Skok(StojiNaTB)
                End Select
            Case Keys.Escape
                Select Case ImePolja
                    Case "T1" : Me.Close() : Exit Sub
                    ' Escape steps back a field everywhere except T1, where it closes the form.
                    Case Else : Nazad(StojiNaTB)
                End Select
            Case Keys.F1
                Select Case ImePolja
                    Case "T1" To PosTex
                End Select
            Case Keys.F2
                ' Remembers the current box in vintIndexTB; TRAZI acts only when the box is T1.
                vintIndexTB = StojiNaTB
                TRAZI(e)
            Case Keys.F10
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")
            Case Keys.F11
                Select Case ImePolja
                    Case "T2", "T3", "T4"
                        ' After BrisiZapis the flag is still True if the user answered No, so the
                        ' form is cleared only on an actual delete.
                        If vbooZapisPostoji = True Then
                            BrisiZapis()
                            If vbooZapisPostoji = False Then BrisiFormu(0) : StojiNaTB.Enabled = False : T1.Enabled = True : T1.Focus()
                        Else
                            MsgBox("KOMITENT ne postoji!", MsgBoxStyle.Information, "Brisanje komitenta")
                        End If
                End Select
            Case Keys.F12
                Select Case ImePolja
                    ' These are string ranges, so "T2" To "T9" also matches T20–T24 but not
                    ' T10–T19.
                    Case "T1" To PosTex, "T2" To "T9" : cmdKraj_Click(cmdKraj, New System.EventArgs)
                End Select
        End Select
    End Sub
    Private Sub PrikaziZapis(ByRef vvarSifra As Long)
        ' The Long code is concatenated as a number, so the query matches a single Sifra value.
        gSQL = "SELECT * FROM MatKomitent WHERE Sifra = " & vvarSifra & ""
        Call CitajTabelu(myTable1, gSQL, " ")
        BrojRedova = BrojRedovaW
        ' Zero rows means the code is free: the form is cleared and the flag set False, so the
        ' next save inserts.
        If BrojRedova = 0 Then
            BrisiFormu(1)
            vbooZapisPostoji = False
            Exit Sub
        End If
        Red1 = RedW
        ' Any exception while filling the boxes is reported and the form closes.
        Try
            With Red1
                T1.Text = .Item("Sifra")
                T2.Text = .Item("Naziv")
                T3.Text = .Item("Adresa")
                T4.Text = .Item("ptt")
                T5.Text = .Item("Mesto")
                T6.Text = .Item("Ziro")
                T7.Text = .Item("Ziro1")
                T8.Text = .Item("MB")
                T9.Text = .Item("SD")
                T10.Text = .Item("PIB")
                T11.Text = .Item("PDV")
                T12.Text = .Item("TeL")
                T13.Text = .Item("Tel3")
                T14.Text = .Item("Tel4")
                T15.Text = .Item("Email")
                T16.Text = .Item("Tip").ToString
                T17.Text = .Item("Region").ToString
                T18.Text = .Item("Teren").ToString
                T19.Text = .Item("Drzava").ToString
                T20.Text = .Item("TipRabata").ToString
                T21.Text = .Item("ValutaDana").ToString
                T22.Text = .Item("Opis")
                T23.Text = .Item("Indikator")
                T24.Text = .Item("Indikator1")
                ' Set only after all 24 boxes are filled, so a failed fill leaves the flag
                ' unchanged.
                vbooZapisPostoji = True
            End With
        Catch ex As Exception
            vIspravkaGrid = False
            MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Me.Close()
        End Try
    End Sub
    Private Sub UpisiZapis()
        ' A new record gets a new row with the code from T1; an existing one is edited in place
        ' through Red1.
        If vbooZapisPostoji = False Then
            Red1 = myTable1.NewRow
            Red1("Sifra") = CInt(Val(T1.Text))
        End If
        Try
            With Red1
                .Item("Naziv") = T2.Text
                ' Text columns get strings via & ""; numeric columns use Val, so "" gives 0 and
                ' "12ab" gives 12, while CShort throws above 32767 and lands in the Catch.
                .Item("Adresa") = T3.Text & ""
                .Item("ptt") = T4.Text & ""
                .Item("Mesto") = T5.Text & ""
                .Item("Ziro") = T6.Text & ""
                .Item("Ziro1") = T7.Text & ""
                .Item("MB") = T8.Text & ""
                .Item("SD") = T9.Text & ""
                .Item("PIB") = T10.Text & ""
                .Item("PDV") = T11.Text & ""
                .Item("TeL") = T12.Text & ""
                .Item("Tel3") = T13.Text & ""
                .Item("Tel4") = T14.Text & ""
                .Item("Email") = T15.Text & ""
                .Item("Tip") = CShort(Val(T16.Text))
                .Item("Region") = CShort(Val(T17.Text))
                .Item("Teren") = CShort(Val(T18.Text))
                .Item("Drzava") = T19.Text & ""
                .Item("TipRabata") = CShort(Val(T20.Text))
                .Item("ValutaDana") = CShort(Val(T21.Text))
                .Item("Opis") = T22.Text & ""
                .Item("Indikator") = CShort(Val(T23.Text))
                .Item("Indikator1") = CShort(Val(T24.Text))
            End With
            ' Only a new row is added; a loaded row is already in myTable1, so Update sends either
            ' an insert or an update.
            If vbooZapisPostoji = False Then myTable1.Rows.Add(Red1)
            myAdapter.Update(myTable1)
            ' Refreshes lbl21 so a newly saved higher code appears at once.
            Call NajvecaSifra()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Me.Close()
        End Try
    End Sub
    Private Sub BrisiZapis()
        If vbooZapisPostoji = True Then
            Dim VrednostOdgovora As Short
            VrednostOdgovora = MsgBox("Da li ste sigurni ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, "Brisanje komitenta")
            ' DefaultButton2 makes No the default answer.
            If VrednostOdgovora = MsgBoxResult.No Then Exit Sub
            ' Relies on the record read by PrikaziZapis being the first row of myTable1.
            myTable1.Rows(0).Delete()
            myAdapter.Update(myTable1)
            Call NajvecaSifra()
            ' Cleared so the F11 handler knows the delete happened and clears the form.
            vbooZapisPostoji = False
        End If
    End Sub
    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T1.KeyPress, T16.KeyPress, T15.KeyPress, T14.KeyPress, T13.KeyPress, T18.KeyPress, T17.KeyPress, T12.KeyPress, T11.KeyPress, T10.KeyPress, T9.KeyPress, T8.KeyPress, T7.KeyPress, T6.KeyPress, T5.KeyPress, T4.KeyPress, T3.KeyPress, T2.KeyPress, T19.KeyPress, T20.KeyPress, T21.KeyPress, T22.KeyPress, T23.KeyPress, T24.KeyPress
        ' Backspace is always allowed through.
        If e.KeyChar = ChrW(Keys.Back) Then Exit Sub
        ' "[" is suppressed in every box.
        If e.KeyChar = "[" Then e.KeyChar = ChrW(0)
        ' Branches on ImePolja, which KeyDown sets for the same keystroke before KeyPress runs.
        Select Case ImePolja
            Case "T1"
                strCeliBrojevi = "0123456789"
                If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = ChrW(0)
        End Select
    End Sub
    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Enter, T16.Enter, T15.Enter, T14.Enter, T13.Enter, T18.Enter, T17.Enter, T12.Enter, T11.Enter, T10.Enter, T9.Enter, T8.Enter, T7.Enter, T6.Enter, T5.Enter, T4.Enter, T3.Enter, T2.Enter, T19.Enter, T20.Enter, T21.Enter, T22.Enter, T23.Enter, T24.Enter
        StojiNaTB = sender
        ' Selects all the text so typing replaces it; the yellow highlight is undone in T1_Leave.
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Drawing.Color.Yellow
        StojiNaTB.Focus()
    End Sub
    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Leave, T16.Leave, T15.Leave, T14.Leave, T13.Leave, T18.Leave, T17.Leave, T12.Leave, T11.Leave, T10.Leave, T9.Leave, T8.Leave, T7.Leave, T6.Leave, T5.Leave, T4.Leave, T3.Leave, T2.Leave, T19.Leave, T20.Leave, T21.Leave, T22.Leave, T23.Leave, T24.Leave
        StojiNaTB.BackColor = Drawing.Color.White
    End Sub
    Private Sub NajvecaSifra()
        ' MAX returns one row even on an empty table, with a DBNull value shown as "NE POSTOJI".
        strSQL = "SELECT MAX(Sifra) AS [NajvecaSifra] FROM MatKomitent"
        Call CitajTabelu(myTable1, strSQL, " ")
        BrojRedova = BrojRedovaW
        Red1 = RedW
        If IsDBNull(Red1("NajvecaSifra")) Then
            lbl21.Text = "NE POSTOJI"
        Else
            lbl21.Text = Red1("NajvecaSifra")
        End If
    End Sub
    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T1.MouseDoubleClick
        ' Only T1 is wired; vintIndexTB gets the previously focused box before StojiNaTB switches
        ' to the clicked one.
        vintIndexTB = StojiNaTB
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        TRAZI(e)
    End Sub
    Private Sub TRAZI(ByVal e As System.EventArgs)
        Select Case ImePolja
            Case "T1"
                ' Cleared first, so a dialog closed without a choice gives Val("") = 0 and
                ' PrikaziZapis looks up code 0.
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv, Mesto FROM MatKomitent"
                frmGridF2.ShowDialog()
                PrikaziZapis(CInt(Val(IzabranaSifra)))
                ' Re-applies the selection and highlight to the current box after the dialog.
                T1_Enter(StojiNaTB, e)
        End Select
    End Sub
    Private Sub cmdStampaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampaj.Click
        frmMatKomitentSif.ShowDialog()
        ' After the print dialog, the current box is disabled and entry restarts at T1.
        StojiNaTB.Enabled = False
        T1.Enabled = True
        T1.Focus()
    End Sub
    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Close()
    End Sub
    Private Sub frmMatKomitent_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs CloseMinForma with this form before it is disposed.
        CloseMinForma(Me)
        Close()
        Dispose()
    End Sub
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MinMaxForma(Me)
    End Sub
End Class
