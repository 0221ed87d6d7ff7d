''' <summary>
''' Creates a new user account or changes the password, level and note of an existing one, taking
''' the operator through text boxes T1 to T6 one at a time with Enter. Prov looks up the name typed
''' in T1. Its result sets Postoji and, for an existing user, keeps the found row in Red1 for the
''' old-password check and the later edit. cmdPotvrda_Click then writes the row back through
''' myAdapter1 and resets the form for the next name. Esc on T1 and F12 close the form.
''' </summary>
Public Class frmEVRILIXKorisnik
    ''' <summary>
    ''' Holds the rows Prov reads for the typed name; cmdPotvrda_Click adds to or edits it before
    ''' handing it to myAdapter1.Update.
    ''' </summary>
    Dim myTable1 As New DataTable
    Dim BrojRedova As Integer
    Dim Red1 As DataRow
    ''' <summary>
    ''' True when Prov found the typed user; it decides between the new-row and edit paths in
    ''' cmdPotvrda_Click.
    ''' </summary>
    Dim Postoji As Boolean

    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown, T5.KeyDown, T6.KeyDown
        Dim ImeTextBox As String

        ' All six boxes share this handler, so the sender's name picks the step that runs below.
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                'ENTER

                ImeTextBox = ImePolja
                Select Case ImeTextBox
                    Case "T1"
                        'korisnik
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            Prov()
                        End If
                    Case "T2"
                        'stari password
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                            Exit Sub
                        Else
                            ' Red1 is set only when Prov found the user, and T2 is enabled only in
                            ' that case.
                            If T2.Text <> Red1.Item("Lozinka") Then
                                MsgBox("Neispravna lozinka", MsgBoxStyle.Information, "EVRILIX")
                                T2.Text = ""
                                T2.Focus()
                                Exit Sub
                            End If
                        End If
                        T2.Enabled = False
                        T3.Enabled = True
                        T3.Focus()
                    Case "T3"
                        'novi password
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            T3.Enabled = False
                            T4.Enabled = True
                            T4.Focus()
                        End If
                    Case "T4"
                        'potvrda passworda
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        End If

                        ' An empty T4 does not stop here, so the comparison still runs; with T3
                        ' "abc" and T4 "abd" both are cleared and input returns to T3.
                        If T3.Text <> T4.Text Then
                            MsgBox("Niste tacno uneli jednu od lozinki", MsgBoxStyle.Information, "EVRILIX")
                            T3.Text = ""
                            T4.Text = ""
                            T4.Enabled = False
                            T3.Enabled = True
                            T3.Focus()
                            Exit Sub
                        Else
                            T4.Enabled = False
                            T5.Enabled = True
                            T5.Focus()
                        End If

                    Case "T5"
                        'nivo
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            T5.Enabled = False
                            T6.Enabled = True
                            T6.Focus()
                        End If
                    Case "T6"
                        'napomena
                        T6.Enabled = False
                        cmdPotvrda.Enabled = True
                        cmdPotvrda.Focus()

                    Case Else
                        Skok(StojiNaTB)
                End Select

            Case Keys.Escape
                'ESC
                ImeTextBox = ImePolja
                Select Case ImeTextBox
                    Case "T1"
                        Me.Close()
                    Case Else
                        Nazad(StojiNaTB)
                End Select

            Case Keys.F1
                'F1
                ImeTextBox = ImePolja
                Select Case ImeTextBox
                    Case "T0" To PosTex

                End Select

            Case Keys.F10
                'F10
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")

            Case Keys.F12
                'F12
                ImeTextBox = ImePolja
                Select Case ImeTextBox
                    ' The ranges compare names as strings, so "T2" To "T9" matches T2 through T6.
                    Case "T1" To PosTex, "T2" To "T9"
                        cmdKraj_Click(cmdKraj, New System.EventArgs())
                End Select
        End Select
    End Sub

    Private Sub Prov()

        ' Single quotes are doubled so a name such as O'Neil stays one SQL literal, 'O''Neil'.
        strSQL = "SELECT * FROM EVRILIXUser WHERE Korisnik = '" + T1.Text.Replace("'", "''") + "'"
        CitajTabelu1(myTable1, strSQL, " ")
        ' The row count and found row are read from BrojRedovaW1 and RedW1 after CitajTabelu1
        ' returns.
        BrojRedova = BrojRedovaW1
        ' No match means a new user: the old-password box is hidden and input jumps straight to
        ' T3.
        If BrojRedova = 0 Then
            Postoji = False
            lbl2.Visible = False
            T2.Visible = False
            T1.Enabled = False
            T3.Enabled = True
            T3.Focus()
        Else
            ' Answering No changes no state, so T1 stays enabled and another name can be typed.
            If MsgBox("Korisnicko ime vec postoji.Zelite li promenu lozinke?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            Red1 = RedW1
            Postoji = True
            lbl2.Visible = True
            T2.Visible = True
            T2.Enabled = True
            T2.Focus()
        End If

    End Sub

    Private Sub cmdPotvrda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrda.Click
        'ISPRAVKA LOZINKE ILI NOVI KORISNIK
        If Postoji = False Then
            ' A new row gets all four fields. The With block below then sets three of them again,
            ' so both paths end with the same values.
            NovRed = myTable1.NewRow
            Red = NovRed
            'POPUNA POLJA 
            Red("Korisnik") = T1.Text
            Red("Lozinka") = T3.Text
            ' T5 accepts only digits, so "12" gives 12 and an empty box gives 0.
            Red("Nivo") = Val(T5.Text)
            Red("Napomena") = T6.Text
        Else
            Red = Red1
        End If
        With Red
            !Lozinka = T3.Text
            !Nivo = Val(T5.Text)
            !Napomena = T6.Text
        End With
        If Postoji = False Then
            NovRed = Red
            myTable1.Rows.Add(NovRed)
        Else
            Red1 = Red
        End If

        ' The adapter inserts the added row or updates the changed Red1.
        myAdapter1.Update(myTable1)

        ' Postoji keeps its value until the next Prov call sets it again.
        T1.Text = ""
        T2.Text = ""
        T3.Text = ""
        T4.Text = ""
        T5.Text = ""
        T6.Text = ""
        T1.Enabled = True

        T1.Focus()
    End Sub


    ''' <summary>
    ''' This is the digit filter for T5. Backspace passes, while "[" and any other non-digit become
    ''' Chr(0) and are dropped, so "7" is kept and "a" is ignored.
    ''' </summary>
    Private Sub T1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles T5.KeyPress
        If e.KeyChar = Chr(8) Then
            Exit Sub
        End If
        If e.KeyChar = "[" Then e.KeyChar = Chr(0)

        strCeliBrojevi = "0123456789"
        If InStr(strCeliBrojevi, e.KeyChar) = 0 Then e.KeyChar = Chr(0)

    End Sub


    Private Sub frmEVRILIXKorisnik_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Stores this form in NazivForme each time it becomes active.
        NazivForme = Me
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmEVRILIXKorisnik_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub

End Class
