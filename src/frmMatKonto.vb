' Maintains rows of the MatKonto table keyed by a numeric Sifra, through a chain of combo boxes T1
' to T17 that the user walks with Enter and Escape. Entering a code in T1 loads the matching row
' into the fields, or clears them for a new code. Each Enter then disables the current field and
' enables the next, and Enter on T17 writes the row through myAdapter and returns to T1. F2 opens
' a lookup grid, F11 deletes the loaded row and F12 closes the form. myTable1, Red1 and
' vbooZapisPostoji carry the loaded row from the read step to the save and delete steps, so a code
' must be entered in T1 before either can work.
Imports System
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports Magacinsko.Zajednicko

Public Class frmMatKonto
    ''' <summary>
    ''' Upper bound for the string ranges in the F1 and F12 branches, compared as text rather than
    ''' as a field number.
    ''' </summary>
    Private PosTex As String = "T17"
    Private ImePolja As String
    Private Inde As Integer
    ''' <summary>
    ''' Holds the row read for the current code; UpisiZapis adds to it or edits it and BrisiZapis
    ''' deletes from it, and then myAdapter.Update sends the change to the database.
    ''' </summary>
    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim BrojRedova As Integer
    Dim gSQL As String
    ''' <summary>
    ''' Remembers the field that had focus before the F2 lookup or the double-click started.
    ''' </summary>
    Dim vintIndexKB As ComboBox
    Dim vintIndexCB As ComboBox
    ''' <summary>
    ''' True once PrikaziZapis has found the code; it decides between adding a new row and editing
    ''' the loaded one, and it gates deletion.
    ''' </summary>
    Dim vbooZapisPostoji As Boolean

    Private Sub frmMatKonto_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' -- KORISNICKO UPRAVLJANJE FORMOM PRI AKTIVIRANJU ----------
        '-------------------------------------------------------------------------------------------------------------------------
        NazivForme = Me
    End Sub

    Private Sub frmMatKonto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' NazivForme is shared state, and the KeyDown handler moves focus through it, so it must
        ' point at this form before any field is used; Activated sets it again whenever the form
        ' comes back to the front.
        NazivForme = Me
        Call BrisiFormu1()
        vTabelaP = "MatKonto"
    End Sub

    ''' <summary>
    ''' One handler serves every field. Note that StojiNaKB is cast to ComboBox, so only combo boxes
    ''' may be wired here.
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T2.KeyDown, T3.KeyDown, T17.KeyDown, T4.KeyDown, T5.KeyDown, T6.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, T10.KeyDown, T11.KeyDown, T12.KeyDown, T13.KeyDown, T14.KeyDown, T15.KeyDown, T16.KeyDown
        ' -- KORISNICKO UPRAVLJANJE KURSOROM PRI UNOSU SIFRE -----------------------------
        '-------------------------------------------------------------------------------------------------------------------------
        StojiNaKB = CType(sender, ComboBox)
        ' KeyPress reads ImePolja later for the same keystroke; KeyDown fires first, so the name
        ' is already current when KeyPress runs.
        ImePolja = StojiNaKB.Name
        '-------------------------------------------------------------------------------------------------------------------------
        Select Case e.KeyCode
            '-------------------------------------------------------------------------------------------------------------------------
            ' -- ENTER - NAPRED
            Case Keys.Enter
                Select Case ImePolja
                    Case Is = "T1"
                        ' -- AKO JE SIFRA PRAZNA NEMOZE DALJI UNOS ------------------------------------
                        If StojiNaKB.Text = "" Or Len(StojiNaKB.Text) > 10 Then
                            StojiNaKB.Focus()
                        Else
                            ' Loads the row or clears the fields. T1 is then locked so the code
                            ' cannot change while its other fields are edited.
                            PrikaziZapis(StojiNaKB.Text)
                            T1.Enabled = False
                            T2.Enabled = True
                            T2.Focus()
                        End If
                    Case Is = "T2"
                        ' The name is required, so an empty T2 keeps focus where it is.
                        If T2.Text = "" Then
                            StojiNaKB.Focus()
                        Else
                            T2.Enabled = False
                            T3.Enabled = True
                            T3.Focus()
                        End If

                    Case Is = "T3"
                            ' T3 has no check and always advances.
                            T3.Enabled = False
                            T4.Enabled = True
                            T4.Focus()
                    ' T17 is the last field. Enter here saves the row, clears the form and puts
                    ' the cursor back on an empty T1 for the next code.
                    Case Is = "T17"
                        T17.Enabled = False
                        T1.Enabled = True
                        T1.Focus()
                        UpisiZapis()
                        Call BrisiFormu1()
                        T1.Text = ""
                    Case Else
                        ' -- SVA OSTALA POLJA -----------------------------------------------------------------------------------
                        StojiNaKB.Enabled = False
                        ' The next field is found by tab order, so the tab order of T4 through T16
                        ' must follow the entry sequence and must reach only combo boxes.
                        SkociNaKB = CType(NazivForme.GetNextControl(StojiNaKB, True), ComboBox)
                        SkociNaKB.Enabled = True
                        NazivForme.SelectNextControl(StojiNaKB, True, True, True, False)
                End Select
                '-------------------------------------------------------------------------------------------------------------------------
                ' -- ESC - NAZAD
            Case Keys.Escape
                Select Case ImePolja
                    Case Is = "T1"
                        ' Escape on the first field closes the form; in any other field it steps
                        ' back one field in tab order.
                        Me.Close()
                    Case Else
                        SkociNaKB = CType(NazivForme.GetNextControl(StojiNaKB, False), ComboBox)
                        SkociNaKB.Enabled = True
                        StojiNaKB.Enabled = False
                        Me.SelectNextControl(StojiNaKB, False, True, True, False)
                End Select
                '-------------------------------------------------------------------------------------------------------------------------
                ' -- F1 - VRATI PRETHODNU SIFRU ------------------------------------------------------------------------------
            Case Keys.F1
                Select Case ImePolja
                    ' The branch has no body, so F1 currently does nothing.
                    Case "T1" To PosTex
                End Select
                '-------------------------------------------------------------------------------------------------------------------------
                ' -- F2 - TRAZI -------------------------------------------------------------------------------------------
            Case Keys.F2
                vintIndexKB = StojiNaKB
                Call TRAZI(e)
                '-------------------------------------------------------------------------------------------------------------------------
                ' -- F10 -------------------------------------------------------------------------------------------
            Case Keys.F10
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")
                '-------------------------------------------------------------------------------------------------------------------------
                ' -- F11 - BRISANJA SADRZAJ POLJA -------------------------------------------------------------
            Case Keys.F11
                Select Case ImePolja
                    ' Deletion is allowed only from T2 to T4, which can be reached only after a
                    ' code has been loaded.
                    Case Is = "T2", "T3", "T4"
                        If vbooZapisPostoji Then
                            Call BrisiZapis()
                            ' If the user answered No, the flag stays True and the form keeps the
                            ' record as it was.
                            If vbooZapisPostoji Then Exit Sub
                            Call BrisiFormu1()
                            StojiNaKB.Enabled = False
                            T1.Text = ""
                            T1.Enabled = True
                            T1.Focus()
                        Else
                            MsgBox("KONTO ne postoji!", vbInformation, "Brisanje konta")
                        End If
                    Case Else
                End Select
                '-------------------------------------------------------------------------------------------------------------------------
                ' -- F12 - VRACA NA PRETHODNI FORM -------------------------------------------------------------
            Case Keys.F12
                Select Case ImePolja
                    ' String ranges compare text: "T2" sorts after "T17", so the first range
                    ' covers only T1 and T10 to T17, and the second range adds T2 to T9. Together
                    ' the two ranges cover every field.
                    Case "T1" To PosTex, "T2" To "T9"
                        cmdKraj_Click(cmdKraj, New System.EventArgs)
                End Select
                '-------------------------------------------------------------------------------------------------------------------------
        End Select
    End Sub

    Private Sub PrikaziZapis(ByRef vvarSifra As String)
        ' Single quotes in the code are doubled, so a quote cannot end the SQL literal early.
        gSQL = "SELECT * FROM MatKonto WHERE Sifra = '" & Replace(vvarSifra, "'", "''") & "'"
        Call CitajTabelu(myTable1, gSQL, " ")

        ' The row count and the first row are read from the shared BrojRedovaW and RedW after
        ' CitajTabelu has run.
        BrojRedova = BrojRedovaW

        If BrojRedova = 0 Then
            ' For an unknown code the fields are reset but T1 keeps its text, so UpisiZapis can
            ' use it as the Sifra of the new row.
            Call BrisiFormu1()
            vbooZapisPostoji = False
        Else
            Red1 = RedW
            Try
                T1.Text = Red1("Sifra")
                T2.Text = Red1("Naziv")
                ' Stored bytes act as item indexes. For example, IndAnal = 2 shows T3.Items(2).
                ' The index must lie inside the item list, or the Catch shows the error and closes
                ' the form.
                T3.Text = T3.Items(Val(Red1("IndAnal"))).ToString()
                T4.Text = T4.Items(Val(Red1("Ispravka"))).ToString()
                T5.Text = T5.Items(Val(Red1("Bilans"))).ToString()
                T6.Text = T6.Items(Val(Red1("PocStanje"))).ToString()
                T7.Text = T7.Items(Val(Red1("PocStanje1"))).ToString()
                T8.Text = T8.Items(Val(Red1("DugPot"))).ToString()
                T9.Text = T9.Items(Val(Red1("DinDev"))).ToString()
                T10.Text = T10.Items(Val(Red1("Racuna"))).ToString()
                T11.Text = T11.Items(Val(Red1("Saldo"))).ToString()
                T12.Text = T12.Items(Val(Red1("BrDokum"))).ToString()
                T13.Text = T13.Items(Val(Red1("Zatvara"))).ToString()
                T14.Text = T14.Items(Val(Red1("MT"))).ToString()
                ' Str adds a leading space for positive numbers, so 5 shows as " 5"; Val removes
                ' it again when the row is saved.
                T15.Text = Str(Red1("VrstaKonta"))
                T16.Text = Red1("Rez1")
                ' Appending "" turns a null Rez2 into empty text. The other columns are assigned
                ' directly.
                T17.Text = Red1("Rez2") & ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "GRESKA", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Me.Close()
            Finally

            End Try
            ' This runs even after the Catch, so the flag is True whenever a row was found.
            vbooZapisPostoji = True
        End If
    End Sub
    ''' <summary>
    ''' Red1 is either a new row or the RedW row loaded earlier, which is edited in place.
    ''' </summary>
    Private Sub UpisiZapis()
        ' Ako je to novi zapis dodati ga u tabelu ------------------------------------------------------------------------------
        If vbooZapisPostoji = False Then
            ' Dodati novi red
            Red1 = myTable1.NewRow()
            Red1("Sifra") = T1.Text
        End If

        Try
            With Red1
                .Item("Naziv") = T2.Text
                ' Val reads the leading number of the item text, so a value survives a load and
                ' save only if item n begins with n. CByte throws for anything outside 0 to 255,
                ' and the Catch then closes the form.
                .Item("IndAnal") = CByte(Val(T3.Text))
                .Item("Ispravka") = CByte(Val(T4.Text))
                .Item("Bilans") = CByte(Val(T5.Text))
                .Item("PocStanje") = CByte(Val(T6.Text))
                .Item("PocStanje1") = CByte(Val(T7.Text))
                .Item("DugPot") = CByte(Val(T8.Text))
                .Item("DinDev") = CByte(Val(T9.Text))
                .Item("Racuna") = CByte(Val(T10.Text))
                .Item("Saldo") = CByte(Val(T11.Text))
                .Item("BrDokum") = CByte(Val(T12.Text))
                .Item("Zatvara") = CByte(Val(T13.Text))
                .Item("MT") = CByte(Val(T14.Text))
                .Item("VrstaKonta") = CByte(Val(T15.Text))
                ' Rez1 and Rez2 take Val's Double result with no byte conversion.
                .Item("Rez1") = Val(T16.Text)
                .Item("Rez2") = Val(T17.Text)
            End With

            ' A new row is attached only now, after all its columns are set; a loaded row is
            ' already in the table.
            If vbooZapisPostoji = False Then myTable1.Rows.Add(Red1)
            ' Svaka promena u tabeli se kroz DataAdapter prenosi u bazu podataka
            myAdapter.Update(myTable1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GRESKA", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Me.Close()
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the single loaded row after a Yes/No confirmation whose default button is No.
    ''' </summary>
    Private Sub BrisiZapis()
        Dim intOdgovor As Int16
        If vbooZapisPostoji Then
            intOdgovor = MsgBox("Da li ste sigurni ?", _
                            MsgBoxStyle.Exclamation Or _
                            MsgBoxStyle.YesNo Or _
                            MsgBoxStyle.DefaultButton2, "Brisanje konta")
            If intOdgovor = vbNo Then Exit Sub
            ' Obrisati red --------------------------------------------------------------------------------------------------
            myTable1.Rows(0).Delete()
            ' Svaka promena u tabeli se kroz DataAdapter prenosi u bazu podataka
            myAdapter.Update(myTable1)
            vbooZapisPostoji = False
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired only to double-clicks on T1. It runs the same lookup
    ''' as F2.
    ''' </summary>
    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T1.MouseDoubleClick
        ' -- KORISNICKO UPRAVLJANJE SAMO ZA F2 - TRAZI ----------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------------------------
        vintIndexKB = StojiNaKB
        StojiNaKB = CType(sender, ComboBox)
        ImePolja = StojiNaKB.Name
        Call TRAZI(e)
    End Sub

    Private Sub TRAZI(ByVal e As System.EventArgs)
        Select Case ImePolja
            Case "T1"
                ' These globals pass the sort column and an empty selection to frmGridF2, which is
                ' expected to put the chosen code in IzabranaSifra.
                IzabranaSifra = "" : strRedosled = "Sifra" : FirmaDod = 90
                strSQL = "SELECT Sifra, Naziv, IndAnal FROM MatKonto"
                frmGridF2.ShowDialog()
                ' T1 stays enabled after a lookup, so the user confirms the chosen code with Enter
                ' like a typed one.
                PrikaziZapis(IzabranaSifra)
                T1_Enter(StojiNaKB, e)
        End Select
    End Sub

    ''' <summary>
    ''' Setting KeyChar to Chr(0) cancels a keystroke. "[" is always dropped, Backspace always
    ''' passes, and only digits reach T1.
    ''' </summary>
    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T1.KeyPress
        ' -- PROVERAVA DA LI JE DOZVOLJENO UNOSITI KARAKTERE OD TASTATURE -----------------------------------------------------------
        ' -- U TEKST BOKS ----------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------------------------
        If e.KeyChar = Chr(91) Then e.KeyChar = Chr(0) ' Ako je uneto "[" ponisti unos
        '-------------------------------------------------------------------------------------------------------------------------
        If e.KeyChar = Chr(8) Then Exit Sub ' Ako je pritisnut taster "Backspace" izlazak iz procedure
        '-------------------------------------------------------------------------------------------------------------------------
        ' -- PROVERA DA LI JE UNET SAMO CELI BROJ -------------------------------------------------------
        If ImePolja = "T1" Then        ' Ako je unos celi brojevi
            strCeliBrojevi = "0123456789" : If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Enter, T2.Enter, T17.Enter, T3.Enter, T4.Enter, T5.Enter, T6.Enter, T7.Enter, T8.Enter, T9.Enter, T10.Enter, T11.Enter, T12.Enter, T13.Enter, T14.Enter, T15.Enter, T16.Enter
        ' -- PROCEDURA SE IZVRSI KADA KURSOR UDJE U POLJE ----------------------------------------------------------------
        StojiNaKB = CType(sender, ComboBox)
        ' Selecting the whole text means typing replaces the old value instead of adding to it.
        StojiNaKB.Select(0, Len(StojiNaKB.Text))
        StojiNaKB.BackColor = Color.Yellow
        StojiNaKB.Focus()
    End Sub

    ''' <summary>
    ''' Leave for the old field fires before Enter for the new one, so StojiNaKB still refers to the
    ''' field being left.
    ''' </summary>
    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Leave, T2.Leave, T3.Leave, T17.Leave, T4.Leave, T5.Leave, T6.Leave, T7.Leave, T8.Leave, T9.Leave, T10.Leave, T11.Leave, T12.Leave, T13.Leave, T14.Leave, T15.Leave, T16.Leave
        ' -- PROCEDURA SE IZVRSI KADA KURSOR IZADJE IZ POLJA ----------------------------------------------------------------
        StojiNaKB.BackColor = Color.White
    End Sub
    Private Sub cmdStampaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampaj.Click
        frmMatSif.ShowDialog()
        ' After the modal dialog closes, editing restarts at T1.
        StojiNaKB.Enabled = False
        T1.Enabled = True
        T1.Focus()
    End Sub

    ''' <summary>
    ''' Resets every field except T1. Each combo T3 to T14 must have at least one item, or indexing
    ''' Items(0) fails.
    ''' </summary>
    Private Sub BrisiFormu1()
        T2.Text = ""
        T3.Text = T3.Items(0)
        T4.Text = T4.Items(0)
        T5.Text = T5.Items(0)
        T6.Text = T6.Items(0)
        T7.Text = T7.Items(0)
        T8.Text = T8.Items(0)
        T9.Text = T9.Items(0)
        T10.Text = T10.Items(0)
        T11.Text = T11.Items(0)
        T12.Text = T12.Items(0)
        T13.Text = T13.Items(0)
        T14.Text = T14.Items(0)
        T15.Text = ""
        T16.Text = ""
        T17.Text = ""
    End Sub
    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Call Me.Close()
    End Sub
    Private Sub frmMatKonto_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' CloseMinForma runs before the form is disposed.
        Call CloseMinForma(Me)
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Every resize, including minimize and maximize, is passed to the shared MinMaxForma.
    ''' </summary>
    Private Sub ResizeMinMax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' -- ZA MINIMIZIRANJE I MAKSIMIRANJE FORME ----------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------------------------
        Call MinMaxForma(Me)
    End Sub


End Class
