Public Class frmGridKartica
    Dim myTable10 As New DataTable
    Dim myTable30 As New DataTable
    Dim Red30 As DataRow
    ''' <summary>
    ''' Set on the first activation only, so values typed into T1–T3 survive later reactivations;
    ''' Radi still reruns on every activation and refreshes the grid.
    ''' </summary>
    Dim PrviPut As Boolean = True

    Private Sub frmGridKartica_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub frmGridKartica_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If PrviPut = True Then
            PrviPut = False
            T1.Text = KontoKartica
            T2.Text = PKKartica
            T3.Text = SifraAnalitike
        End If
        Radi()

    End Sub

    ''' <summary>
    ''' Doubles each single quote so a text value stays inside its quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function SqlTekst(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    Private Sub Radi()

        TDug.Text = ""
        TPot.Text = ""
        TSal.Text = ""
        ' A zero SifraAnalitike selects the general ledger card; any other value selects the
        ' analytic card for that partner code.
        If SifraAnalitike = 0 Then
            Me.Text = "Kartica GK : " & KontoKartica & " " & PKKartica

            ' Grouping merges the lines of one document into a single row with summed Dug and Pot.
            strSQL = "SELECT Vd, Nalog, DatumNal, Opis, SUM(Dug) AS Dug, SUM(Pot) as Pot  FROM GkKartica WHERE Firma = " & Val(vlngSIFRA_FIRME) & " AND Konto = '" & SqlTekst(KontoKartica) & "' AND Pkonto = '" & SqlTekst(PKKartica) & "' GROUP BY VD, Nalog, Opis, DatumNal ORDER BY DatumNal"
        Else
            strSifra_cit = SifraAnalitike
            KomitentCit()
            Me.Text = "Kartica analitike : " & KontoKartica & " " & SifraAnalitike & " " & strNaziv_cit

            ' Analytic rows stay unsummed; BrDok is aliased as Opis so both queries give the grid
            ' the same column names.
            strSQL = "SELECT Vd, Nalog, DatumNal, BrDok AS Opis, Dug, Pot FROM GkKarticaAnal WHERE Firma = " & Val(vlngSIFRA_FIRME) & " AND Konto = '" & SqlTekst(KontoKartica) & "' AND SifAnal = " & SifraAnalitike & " ORDER BY  DatumNal, Datum "
        End If

        CitajTabelu(myTable10, strSQL, " ")
        DataGridView1.DataSource = myTable10
        DataGridView1.Refresh()

        If SifraAnalitike = 0 Then
            strSQL = "SELECT  sum(Dug) as Dug, sum(Pot) as Pot FROM GkKartica WHERE Firma = " & Val(vlngSIFRA_FIRME) & " AND Konto = '" & SqlTekst(KontoKartica) & "' AND Pkonto = '" & SqlTekst(PKKartica) & "' GROUP BY Konto, Pkonto"
        Else
            strSQL = "SELECT SifAnal, sum(Dug) as Dug, sum(Pot) as Pot FROM GkKarticaAnal WHERE Firma = " & Val(vlngSIFRA_FIRME) & " AND Konto = '" & SqlTekst(KontoKartica) & "' AND SifAnal = " & SifraAnalitike & " GROUP BY  SifAnal"
        End If
        ' BrojRedovaW and RedW are read right after this call, so they must describe the result of
        ' this totals query.
        CitajTabelu(myTable30, strSQL, " ")
        If BrojRedovaW > 0 Then
            Red30 = RedW
            ' A null Dug leaves all three totals blank, as cleared above; the balance is Dug minus
            ' Pot, e.g. 1,500.00 − 400.00 = 1,100.00.
            If Not IsDBNull(Red30("Dug")) Then
                TDug.Text = Format(Red30("Dug"), "#,##0.00")
                TPot.Text = Format(Red30("Pot"), "#,##0.00")
                TSal.Text = Format(Red30("Dug") - Red30("Pot"), "#,##0.00")
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Empty T1 or T2 keeps the previous account values, but T3 always overwrites the code, so
        ' empty or non-numeric text gives 0 and the general ledger card.
        If Len(T1.Text) <> 0 Then
            KontoKartica = T1.Text
        End If
        If Len(T2.Text) <> 0 Then
            PKKartica = T2.Text
        End If
        SifraAnalitike = Val(T3.Text)
        Radi()
    End Sub

    ''' <summary>
    ''' Wired only to T3; F2 opens the partner lookup.
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T3.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name

        Select Case e.KeyCode

            Case Keys.F2
                vintIndexTB = StojiNaTB
                TRAZI(e)

        End Select
    End Sub

    Private Sub TRAZI(ByVal e As System.EventArgs)


        Select Case ImePolja

            Case "T3"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv, Mesto FROM MatKomitent"
                frmGridF2.ShowDialog()
                ' If the lookup returns no code, Val of the empty string puts 0 into T3.
                T3.Text = CInt(Val(IzabranaSifra))
                ' StojiNaTB is T3 here, so this reads the code just written.
                strSifra_cit = StojiNaTB.Text
                KomitentCit()
                Button1.Focus()
        End Select

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub frmGridKartica_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub


    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub

End Class
