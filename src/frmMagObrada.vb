' Rebuilds the warehouse stock cards and stock levels for one firm up to a cut-off date typed as
' day, month and two-digit year. The date boxes check each part on Enter, and cmdObradi_Click
' checks the whole date again before it starts. The run empties MagKartica, MagStanje and
' MagStanjePom, then copies receipts, issues and other movements into MagKartica and sums them
' into MagStanje. Next it scans the receipt rows in item and date order, and Pisi stores the last
' price of each item in MagStanjePom. Those prices are then joined back onto MagStanje.
Imports System.Data.OleDb

Public Class frmMagObrada
    ''' <summary>
    ''' DatKal1 holds the cut-off as month/day/year text, because every query puts it inside #...#
    ''' date literals.
    ''' </summary>
    Dim gSQL, DatKal1 As String
    Public vstrSQLSel As String
    Dim mytable As New DataTable
    Dim mytable1 As New DataTable
    Dim strSQL1 As String
    ''' <summary>
    ''' Marks the first row of the price scan so the group keys can be set from it; it is set only
    ''' once per form instance.
    ''' </summary>
    Dim x As Boolean = True
    Dim PocetnoPostavljeno As Boolean = False
    ''' <summary>
    ''' Keys and price of the item group the scan is in now; Pisi writes them out as one row.
    ''' </summary>
    Dim FirmaP, MagacinP, KontoP As Integer
    Dim SifArtiklaP As String
    Dim CenaP As Decimal
    Dim Red1 As DataRow
    Private Sub frmMagObrada_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        vintIndexTB = T1
        NazivForme = Me
    End Sub
    Private Sub frmMagObrada_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' If the working year is earlier than the current one, the default cut-off is 31/12 of
        ' that year. Otherwise it is today. Example: vlngGODINA 23 in 2024 gives 31/12/23.
        ' The default is set only on the first activation, so a date already typed is kept.
        If PocetnoPostavljeno Then Exit Sub
        PocetnoPostavljeno = True
        If vlngGODINA < Today.Year - 2000 Then
            T1.Text = 31 : T2.Text = 12 : T3.Text = vlngGODINA
        Else
            T1.Text = Today.Day : T2.Text = Today.Month : T3.Text = Today.Year - 2000
        End If
        DatKal1 = T2.Text & "/" & T1.Text & "/" & T3.Text
        ' T1_Enter is called directly so the day box turns yellow and its text is selected.
        T1.Focus() : Call T1_Enter(T1, e)
    End Sub
    ''' <summary>
    ''' Enter moves to the next box only when the value is valid: day 1 to 31, month 1 to 12, and
    ''' the full date must parse and not be in the future. Example: 5, 3, 24 gives "3/5/24".
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T2.KeyDown, T3.KeyDown
        StojiNaTB = sender : ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        T2.Focus()
                    Case "T2"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        T3.Focus()
                    Case "T3"
                        DatKal1 = T2.Text & "/" & T1.Text & "/" & T3.Text
                        If Not IsDate(DatKal1) Then Exit Sub
                        If DateValue(DatKal1) > Today Then Exit Sub
                        cmdObradi.Focus()
                End Select
        End Select
    End Sub
    Private Sub T1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1.Enter, T2.Enter, T3.Enter
        StojiNaTB = sender
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow : StojiNaTB.Focus()
    End Sub
    ''' <summary>
    ''' Clears the highlight and records the box that was left in vintIndexTB.
    ''' </summary>
    Private Sub T1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1.Leave, T2.Leave, T3.Leave
        StojiNaTB.BackColor = Color.White : vintIndexTB = StojiNaTB
    End Sub
    Private Sub cmdObradi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObradi.Click
        DatKal1 = T2.Text & "/" & T1.Text & "/" & T3.Text
        ' The date is checked again because the button can be clicked without going through the
        ' year box's Enter check.
        If Not IsDate(DatKal1) OrElse DateValue(DatKal1) > Today Then T1.Focus() : Exit Sub
        cmdKraj.Enabled = False : ProgressBar1.Value = 0
        ' All three work tables are emptied so the results hold only this run's data.
        gSQL = "DELETE * FROM MagKartica " : mySelectComand.CommandText = gSQL : mySelectComand.Connection = cnADONet1 : Razno = mySelectComand.ExecuteNonQuery()
        gSQL = "DELETE * FROM MagStanje" : mySelectComand.CommandText = gSQL : mySelectComand.Connection = cnADONet1 : Razno = mySelectComand.ExecuteNonQuery()
        gSQL = "DELETE * FROM MagStanjePom " : mySelectComand.CommandText = gSQL : mySelectComand.Connection = cnADONet1 : Razno = mySelectComand.ExecuteNonQuery()
        ' Processing is disabled after one start, so a form instance runs it only once.
        cmdObradi.Enabled = False : ListBox1.Items.Add("MagPri") : ListBox1.Refresh() : ProgressBar1.Value = 20
        ' Receipts: Kolicina goes into Ulaz, VpCena into Cena and VpVrednost into Duguje. Only the
        ' current firm's documents dated on or before the cut-off are copied.
        vstrSQLSel = "INSERT INTO MagKartica(Firma, Magacin, Konto, SifArtikla, DatDokumenta, SifKomitenta, Vd, Nalog, Vp, BrojDokumenta, " & _
        "BrojDokDrugi, Ulaz, Cena, Duguje, Sifarnik, DatumS, NazivTabele, RegalnoMesto, GODINA, BROJNABAVKE) SELECT Firma, Magacin, Konto, SifArtikla, " & _
        "DatDokumenta, SifKomitenta, Vd, Nalog, Vp,  " & _
        "BrojDokumenta, BrojDokDrugi, Kolicina, VpCena, VpVrednost, Sifarnik, DatumS, NazivTabele, RegalnoMesto, GODINA, BROJNABAVKE FROM MagPri  WHERE Firma = " & vlngSIFRA_FIRME & " AND DatDokumenta <=#" & DatKal1 & "# "
        mySelectComand.CommandText = vstrSQLSel : mySelectComand.Connection = cnADONet1 : Razno = mySelectComand.ExecuteNonQuery()
        ListBox1.Items.Add("MagOtp") : ListBox1.Refresh() : ProgressBar1.Value = 40
        ' Issues: Kolicina goes into Izlaz and VPVrednost into Potrazuje, with the same firm and
        ' date filter.
        vstrSQLSel = "INSERT INTO MagKartica(Firma, Magacin, Konto, SifArtikla, DatDokumenta, SifKomitenta, Vd, Nalog, Vp, BrojDokumenta, " & _
        "BrojDokDrugi, Izlaz, Cena, Potrazuje, Sifarnik, DatumS, NazivTabele, RegalnoMesto, GODINA, BROJNABAVKE) SELECT Firma, Magacin, Konto, " & _
        "SifArtikla, DatDokumenta, SifKomitenta, Vd, Nalog, Vp, BrojDokumenta, BrojDokDrugi, Kolicina, Cena, VPVrednost, Sifarnik, DatumS, " & _
        "NazivTabele, RegalnoMesto, GODINA, BROJNABAVKE FROM MagOtp  WHERE Firma = " & vlngSIFRA_FIRME & " AND DatDokumenta <=#" & DatKal1 & "# "
        mySelectComand.CommandText = vstrSQLSel : mySelectComand.Connection = cnADONet1 : Razno = mySelectComand.ExecuteNonQuery()
        ListBox1.Items.Add("MagOst") : ListBox1.Refresh() : ProgressBar1.Value = 60
        ' Other movements carry both sides (Ulaz/Izlaz, Dug/Pot) into the card table.
        vstrSQLSel = "INSERT INTO MagKartica(Firma, Magacin, Konto, SifArtikla, DatDokumenta, SifKomitenta, Vd, Nalog, Vp, BrojDokumenta, " & _
        "BrojDokDrugi, Ulaz, Izlaz, Cena, Duguje, Potrazuje, Sifarnik, DatumS, NazivTabele, RegalnoMesto, GODINA, BROJNABAVKE) SELECT Firma, Magacin, " & _
        "Konto, SifArtikla, DatDokumenta, SifKomitenta, Vd, Nalog, Vp, BrojDokumenta, BrojDokDrugi, Ulaz, Izlaz, Cena, Dug, Pot, Sifarnik, DatumS, NazivTabele, RegalnoMesto, GODINA, BROJNABAVKE " & _
        "FROM MagOst  WHERE Firma = " & vlngSIFRA_FIRME & " AND DatDokumenta <=#" & DatKal1 & "# "
        mySelectComand.CommandText = vstrSQLSel : mySelectComand.Connection = cnADONet1
        Razno = mySelectComand.ExecuteNonQuery() : ProgressBar1.Value = 80
        ' Sums the card rows per grouping key. Example: receipts of 10 and 5 and an issue of 3 for
        ' one item give Ulaz 15 and Izlaz 3.
        vstrSQLSel = "INSERT INTO MagStanje(Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla, " & _
        " Ulaz, Izlaz,  Dug, Pot, Sifarnik, Od, Do) SELECT Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla, " & _
        "sum(Ulaz) AS U, sum(Izlaz) AS I,  sum(Duguje) AS D, sum(Potrazuje) AS P, Sifarnik, Od, Do FROM MagKartica GROUP BY  " & _
        "Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla, Sifarnik, Od, Do"
        mySelectComand.CommandText = vstrSQLSel : mySelectComand.Connection = cnADONet1
        Razno = mySelectComand.ExecuteNonQuery()

        ListBox1.Items.Add("Izdvajanje cena " & Now & Razno) : ListBox1.Refresh()
        ' MagStanjePom is empty at this point. It is read so that mytable1 has the table's layout
        ' for the rows Pisi adds.
        strSQL1 = "SELECT * FROM MagStanjePom " : Call CitajTabelu1(mytable1, strSQL1, " ")
        ' Only priced receipts, without Vp 47, are read. They are ordered so each item's rows are
        ' next to each other and in date order, which the grouping loop needs.
        strSQL = "SELECT * FROM MagKartica WHERE Firma =" & vlngSIFRA_FIRME & " AND Cena <> 0 AND Ulaz > 0 AND Vp <> 47 ORDER BY Magacin, Konto, SifArtikla, DatDokumenta, DatumS"
        Call CitajTabelu(mytable, strSQL, " ")
        Dim i As Integer = BrojRedovaW - 1
        If BrojRedovaW > 0 Then
            ProgressBar1.Maximum = i
            If BrojRedovaW > 0 Then
                ' CenaP is overwritten on every row of a group, so the group keeps its latest
                ' receipt price. Example: prices 10 then 12 for one item store 12.
                For h As Integer = 0 To i
                    RedW = mytable.Rows(h) : ProgressBar1.Value = h
                    If x = True Then
                        x = False : FirmaP = RedW.Item("Firma") : MagacinP = RedW.Item("Magacin") : KontoP = RedW.Item("Konto") : SifArtiklaP = Trim(RedW.Item("SifArtikla"))
                    End If
                    ' Item codes are compared trimmed and ignoring case, so "ab1 " and "AB1" count
                    ' as the same item.
                    If FirmaP = RedW.Item("Firma") And MagacinP = RedW.Item("Magacin") And KontoP = RedW.Item("Konto") And _
                    SifArtiklaP.ToUpper = Trim(RedW.Item("SifArtikla")).ToUpper Then
                        CenaP = RedW.Item("Cena")
                    Else
                        ' A change of key means the previous group is complete, so it is written
                        ' before the keys move to the current row.
                        Call Pisi() : FirmaP = RedW.Item("Firma") : MagacinP = RedW.Item("Magacin") : KontoP = RedW.Item("Konto") : SifArtiklaP = Trim(RedW.Item("SifArtikla"))
                        CenaP = RedW.Item("Cena")
                    End If
                Next h : Call Pisi()
            End If
            ' Copies each stored price onto the matching MagStanje row, matched on firm,
            ' warehouse, account and item code. NabCena is set to zero there.
            vstrSQLSel = "UPDATE MagStanje, MagStanjePom " & _
            "SET MagStanje.Cena = MagStanjePom.Cena, MagStanje.DatVeliko = MagStanjePom.DatVeliko, MagStanje.MarzaVeliko = MagStanjePom.MarzaVeliko, MagStanje.NabCena = 0 " & _
            " WHERE (((MagStanje.Firma)=MagStanjePom.Firma) And ((MagStanje.Magacin)=MagStanjePom.Magacin) And ((MagStanje.Konto)=MagStanjePom.Konto) And " & _
            "((MagStanje.SifArtikla)=MagStanjePom.SifArtikla));"
            mySelectComand.CommandText = vstrSQLSel : mySelectComand.Connection = cnADONet1
            Razno = mySelectComand.ExecuteNonQuery()

            ' Sets the cut-off date in Do on every MagStanje row. When no priced receipts are
            ' found, both updates are skipped.
            vstrSQLSel = "UPDATE MagStanje " & _
            "SET MagStanje.Do = #" & DatKal1 & "#"
            mySelectComand.CommandText = vstrSQLSel : mySelectComand.Connection = cnADONet1
            Razno = mySelectComand.ExecuteNonQuery()
        End If
        ' Takes the connection off the shared command once processing is finished.
        mySelectComand.Connection = Nothing : Me.Text = "OBRADA JE ZAVRSENA!"

        ListBox1.Items.Add("*** KRAJ ***") : ListBox1.Refresh() : cmdKraj.Enabled = True : cmdKraj.Focus()
        PictureBox1.Visible = True
    End Sub
    ''' <summary>
    ''' Adds one row for the current group to mytable1 and saves it through myAdapter1 right away,
    ''' so each group is written to the database as soon as it is complete.
    ''' </summary>
    Private Sub Pisi()
        Red1 = mytable1.NewRow()
        With Red1
            .Item("Firma") = FirmaP : .Item("Magacin") = MagacinP : .Item("Konto") = KontoP
            .Item("SifArtikla") = SifArtiklaP : .Item("Cena") = CenaP
        End With
        mytable1.Rows.Add(Red1)
        myAdapter1.Update(mytable1)
    End Sub
    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub
    Private Sub frmMagObrada_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMinForma(Me) : Close() : Dispose()
    End Sub
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub
End Class
