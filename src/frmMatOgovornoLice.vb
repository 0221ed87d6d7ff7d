''' <summary>
''' Edits one description record per company in the MatOdogvornoLice table, found by the current
''' company code. On load it reads that company's rows, copies the returned row's Opis into T1 and
''' sets vbooZapisPostoji to show whether a record exists. That flag decides whether saving inserts
''' a new row or updates the loaded one, and whether F11 may delete. Saves and deletes write
''' myTable1 back through the shared myAdapter. Keys pressed in T1 drive the form: Enter saves, F11
''' deletes, and Escape or F12 close it.
''' </summary>
Public Class frmMatOgovornoLice
    ''' <summary>
    ''' Holds the rows read for the current company; UpisiZapis and BrisiZapis change it and then
    ''' push it back to the database.
    ''' </summary>
    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim BrojRedova As Integer
    Dim gSQL As String
    ''' <summary>
    ''' True while the company has a saved record; set by load, save and delete, and checked before
    ''' every insert or delete.
    ''' </summary>
    Dim vbooZapisPostoji As Boolean

    Private Sub frmOgovornoLice_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        NazivForme = Me

    End Sub

    Private Sub frmMatRac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        txtSifra.Text = vlngSIFRA_FIRME
        txtFirma.Text = vstrIME_FIRME

        NazivForme = Me

        vTabelaP = "MatOdogvornoLice"

        PrikaziZapis()

    End Sub


    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown

        StojiNaTB = sender
        ImePolja = StojiNaTB.Name

        Select Case e.KeyCode

            Case Keys.Enter

                    Select Case ImePolja
                        Case "T1"

                            ' Blank text or text over 70 characters keeps focus in T1 and saves
                            ' nothing, so a 71-character entry is silently refused.
                            If (StojiNaTB.Text = "" Or Len(StojiNaTB.Text) > 70) Then
                                StojiNaTB.Focus()
                            Else
                                ' T1 is disabled after a save, so Button1 must be clicked before
                                ' the text can be edited again.
                                T1.Enabled = False
                                cmdKraj.Focus()
                                UpisiZapis()
                                BrisiFormu("0")
                            End If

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
                        Case Else
                    End Select

                Case Keys.F10
                    MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")

                Case Keys.F11 'Brisanje
                    Select Case ImePolja
                        Case "T1"
                            If vbooZapisPostoji = True Then
                                BrisiZapis()
                                ' BrisiZapis leaves the flag True when the user answers No, so the
                                ' form is cleared only after a real delete.
                                If vbooZapisPostoji = False Then
                                    BrisiFormu(0)
                                    StojiNaTB.Enabled = False
                                    T1.Enabled = True
                                    T1.Focus()
                                End If
                            Else
                                MsgBox("Lice ne postoji!", MsgBoxStyle.Information, "Brisanje lica")
                            End If
                    End Select

                Case Keys.F12
                Select Case ImePolja
                    ' This case always matches, because ImePolja was taken from StojiNaTB.Name, so
                    ' F12 closes the form from any field.
                    Case StojiNaTB.Name
                        cmdKraj_Click(cmdKraj, New System.EventArgs)
                End Select
        End Select
    End Sub

    Private Sub PrikaziZapis()

        ' The company code is concatenated directly into the query text.
        gSQL = "SELECT * FROM MatOdogvornoLice WHERE Firma = " & vlngSIFRA_FIRME

        CitajTabelu(myTable1, gSQL, " ")

        ' BrojRedovaW and RedW are read as the row count and the row left by CitajTabelu; a count
        ' of zero means there is no record yet.
        BrojRedova = BrojRedovaW

        If BrojRedova = 0 Then
            BrisiFormu(1)
            vbooZapisPostoji = False
        Else
            Red1 = RedW
            ' If Opis cannot be put into T1, the error is shown and the form closes.
            Try
                With Red1
                    T1.Text = .Item("Opis")
                    vbooZapisPostoji = True
                End With
            Catch ex As Exception
                vIspravkaGrid = False
                MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                Me.Close()
            End Try
        End If


    End Sub

    Private Sub UpisiZapis()

        ' A new row receives the company code only on the first save; later saves edit the same
        ' Red1.
        If vbooZapisPostoji = False Then 'Upis novog zapisa

            Red1 = myTable1.NewRow
            Red1("Firma") = vlngSIFRA_FIRME

        End If

        With Red1
            .Item("Opis") = T1.Text
        End With

        ' Only a new row is added to the table; an existing row is changed in place.
        If vbooZapisPostoji = False Then myTable1.Rows.Add(Red1)

        myAdapter.Update(myTable1)
        ' After the first insert, the flag makes the next Enter update the row instead of adding a
        ' second one.
        vbooZapisPostoji = True

    End Sub

    Private Sub BrisiZapis()
        Dim vrsta_poruke As Short

        If vbooZapisPostoji = True Then
            vrsta_poruke = MsgBox("Da li ste sigurni ?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Brisanje lica")
            Select Case vrsta_poruke
                Case MsgBoxResult.No
                    Exit Sub
                Case Else
                    ' Deletes the first row of myTable1, which is the company's record whenever
                    ' the flag is True.
                    myTable1.Rows(0).Delete()
                    myAdapter.Update(myTable1)
                    vbooZapisPostoji = False
            End Select
        End If

    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Enter
        StojiNaTB = sender
        ' Selects the whole text so that typing replaces it.
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Leave
        StojiNaTB.BackColor = Color.White
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmOgovornoLice_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMinForma(Me)
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        T1.Enabled = True
        T1.Focus()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub

End Class
