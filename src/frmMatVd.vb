''' <summary>
''' Maintains records of the MatVd table, each keyed by an integer Sifra with Naziv and Indikator
''' columns. The user types a code into T1, and Enter loads the matching row through PrikaziZapis.
''' Enter then moves on to T2, and Enter on T3 saves through UpisiZapis and clears the form. F11
''' deletes the loaded record after confirmation, and F2 or a double-click on T1 opens a lookup grid
''' through TRAZI. The shared fields myTable1, Red1 and vbooZapisPostoji carry the loaded row from
''' lookup to save or delete, and NajvecaSifra refreshes lbl21 with the highest existing code after
''' load, save and delete.
''' </summary>
Public Class frmMatVd

    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim BrojRedova As Integer
    Dim gSQL As String
    ''' <summary>
    ''' True only while the last lookup found a row; UpisiZapis uses it to choose between update and
    ''' insert, and F11 deletes only when it is set.
    ''' </summary>
    Dim vbooZapisPostoji As Boolean

    Private Sub frmMatVd_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        NazivForme = Me
    End Sub

    Private Sub frmMatVd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        NazivForme = Me
        vTabelaP = "MatVd"
        NajvecaSifra()
    End Sub

    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T3.KeyDown, T2.KeyDown, T1.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode

            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        ' KeyPress lets only digits into T1, so five characters cap the code at
                        ' 99999. For example, "00042" passes this check and loads code 42.
                        If StojiNaTB.Text = "" Or Len(StojiNaTB.Text) > 5 Then
                            StojiNaTB.Focus()
                            Exit Sub
                        Else
                            Call PrikaziZapis(CInt(Val(StojiNaTB.Text)))
                            Skok(StojiNaTB)
                        End If
                    Case "T2"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                            Exit Sub
                        Else
                            Skok(StojiNaTB)
                        End If
                    Case "T3"
                        ' Enter on T3 saves and resets the form: T3 is locked, input returns to
                        ' T1, and the record is written before the form is cleared.
                        T3.Enabled = False
                        T1.Enabled = True
                        T1.Focus()
                        Call UpisiZapis()
                        BrisiFormu(0)
                    Case Else
                        Skok(StojiNaTB)
                End Select
            Case Keys.Escape
                Select Case ImePolja
                    Case "T1"
                        Me.Close()
                    Case Else
                        Nazad(StojiNaTB)
                End Select
            Case Keys.F1
                Select Case ImePolja
                    Case "T1" To PosTex
                End Select
            Case Keys.F2
                vintIndexTB = StojiNaTB
                Call TRAZI(e)
            Case Keys.F10
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")
            Case Keys.F11
                Select Case ImePolja
                    Case "T2", "T3", "T4"
                        If vbooZapisPostoji Then
                            Call BrisiZapis()
                            ' BrisiZapis leaves the flag True when the user answers No, so the
                            ' loaded record stays on the form.
                            If vbooZapisPostoji Then Exit Sub
                            BrisiFormu(0)
                            StojiNaTB.Enabled = False
                            T1.Enabled = True
                            T1.Focus()
                        Else
                            MsgBox("VD ne postoji!", MsgBoxStyle.Information, "Brisanje vd-a")
                        End If
                End Select
            Case Keys.F12
                Select Case ImePolja
                    Case StojiNaTB.Name  ' izlaz moze u bilo kom polju
                        cmdKraj_Click(cmdKraj, New System.EventArgs)
                End Select

        End Select
    End Sub

    Private Sub PrikaziZapis(ByRef vvarSifra As Long)

        gSQL = "SELECT * FROM MatVd WHERE Sifra = " & vvarSifra & ""
        CitajTabelu(myTable1, gSQL, " ")
        BrojRedova = BrojRedovaW
        ' No match clears the fields and sets the flag to False, so the next save inserts a new
        ' row with the code typed in T1.
        If BrojRedova = 0 Then
            BrisiFormu(1)
            vbooZapisPostoji = False
        Else
            Red1 = RedW
            ' Any read error, such as a DBNull column that cannot become text, shows the message
            ' and closes the form.
            Try   ' polje po polje ili funkcijom 
                With Red1
                    T1.Text = .Item("Sifra")
                    T2.Text = .Item("Naziv")
                    T3.Text = .Item("Indikator")
                    vbooZapisPostoji = True
                End With
            Catch err As Exception
                vIspravkaGrid = False
                MessageBox.Show(err.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Me.Close()
            End Try
        End If

    End Sub

    Private Sub UpisiZapis()
        ' Sifra is written only for a new row, so saving an existing record never changes its
        ' code.
        If vbooZapisPostoji = False Then
            Red1 = myTable1.NewRow
            Red1.Item("Sifra") = CInt(Val(T1.Text))
        End If
        With Red1
            .Item("Naziv") = T2.Text
            ' Val reads the leading number, so "7a" stores 7 and non-numeric text stores 0.
            .Item("Indikator") = Val(T3.Text)
        End With
        If vbooZapisPostoji = False Then
            myTable1.Rows.Add(Red1)
        End If
        ' myTable1 is also refilled by NajvecaSifra, so this save relies on PrikaziZapis having
        ' filled it last with the MatVd row.
        myAdapter.Update(myTable1)
        NajvecaSifra()
    End Sub

    Private Sub BrisiZapis()
        If vbooZapisPostoji = True Then
            Dim i As Short
            ' 308 is Yes/No buttons with an exclamation icon and No as the default.
            i = MsgBox("Da li ste sigurni ?", 308, "Brisanje vd-a")
            If i = MsgBoxResult.No Then Exit Sub
            ' Deletes the first row from the last lookup.
            myTable1.Rows(0).Delete()
            myAdapter.Update(myTable1)
            NajvecaSifra()
            vbooZapisPostoji = False
        End If
    End Sub

    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T3.KeyPress, T2.KeyPress, T1.KeyPress
        ' Backspace always passes. "[" is dropped in every field, and T1 takes only digits.
        ' ImePolja was set by KeyDown, which fires before KeyPress.
        If e.KeyChar = Chr(Keys.Back) Then
            Exit Sub
        End If
        If e.KeyChar = "[" Then e.KeyChar = ""
        Select Case ImePolja
            Case "T1"
                strCeliBrojevi = "0123456789"
                If InStr(strCeliBrojevi, e.KeyChar) = 0 Then
                    e.KeyChar = ""
                End If
        End Select
    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T3.Enter, T2.Enter, T1.Enter
        StojiNaTB = sender
        ' Selects the whole text so that typing replaces it, and marks the active field in yellow
        ' until Leave resets it.
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T3.Leave, T2.Leave, T1.Leave
        StojiNaTB.BackColor = Color.White
    End Sub

    Private Sub NajvecaSifra()

        strSQL = "SELECT MAX(Sifra) AS [NajvecaSifra] FROM MatVd"
        CitajTabelu(myTable1, strSQL, " ")
        BrojRedova = BrojRedovaW
        Red1 = RedW

        ' MAX over an empty table still returns one row, holding NULL, which is shown as "NE
        ' POSTOJI".
        If IsDBNull(Red1("NajvecaSifra")) Then
            lbl21.Text = "NE POSTOJI"
        Else
            lbl21.Text = Red1("NajvecaSifra")
        End If

    End Sub

    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T1.MouseDoubleClick
        ' The previous field is kept in vintIndexTB before the double-clicked box becomes the
        ' current field.
        vintIndexTB = StojiNaTB
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Call TRAZI(e)
    End Sub
    Private Sub TRAZI(ByVal e As System.EventArgs)
        Select Case ImePolja
            Case "T1"
                ' The grid form reads the shared strSQL and strRedosled and returns the chosen
                ' code in IzabranaSifra. If nothing is chosen, Val("") gives 0, so the lookup runs
                ' for Sifra 0.
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv, Indikator FROM MatVd"
                frmGridF2.ShowDialog()
                Call PrikaziZapis(CInt(Val(IzabranaSifra)))
                Call T1_Enter(StojiNaTB, e)
        End Select
    End Sub

    Private Sub cmdStampaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampaj.Click
        frmMatSif.ShowDialog()
        ' After the dialog closes, the current field is locked and input returns to T1.
        StojiNaTB.Enabled = False
        T1.Enabled = True
        T1.Focus()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMatVd_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' CloseMinForma runs before the form is disposed.
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub

End Class
