''' <summary>
''' Shows a list of saved documents of one kind, picked by the global TipK, and opens the matching
''' entry, edit or print form for them. Load checks the licence and records which form opened the
''' list. Activated rebuilds one of ten grouped SQL queries from shared globals (vTabelaP, firm and
''' warehouse codes), fills myTable10, binds it to DataGridView1 and formats the columns for that
''' kind. Cell events keep the current row in globals (Ee, IzabranaSifra). Edit and new actions set
''' vIspravkaGrid and call Selekcija, which opens the entry form named in NazForme; the print
''' buttons open frmRobStampaDok with flags that say which button started it.
''' </summary>
Public Class frmGridDok
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Row count copied from BrojRedovaW after each load; it alone decides whether the grid and the
    ''' edit and print buttons are enabled.
    ''' </summary>
    Dim BrojRedova As Integer
    ''' <summary>
    ''' One table kept for the life of the form and refilled by CitajTabelu on every activation.
    ''' </summary>
    Dim myTable10 As New DataTable
    Dim Tip1 As New ToolTip
    ''' <summary>
    ''' Name of the calling form, captured at Load and written back into the global NazivForme.Name
    ''' on each activation, so Selekcija and the print buttons still go to that form even if the
    ''' global has been changed meanwhile.
    ''' </summary>
    Dim NazForme As String
    Private Sub frmGridDok_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A nonzero InStr means the table name occurs in the Pravo string; for example, with Pravo
        ' "A;B" and vTabelaP "B" it returns 3, so the user gets the licence message and the form
        ' closes before anything is loaded.
        If InStr(Pravo, vTabelaP) <> 0 Then
            MessageBox.Show("Nemate licencu za ovaj program ", "PRAVA KORISCENJA", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If
        Dim myTable4 As New DataTable()
        Tip1.SetToolTip(Me.DataGridView1, "strSQL")
        NazForme = NazivForme.Name
    End Sub
    Private Sub frmGridDok_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Clears the document chosen in an earlier edit so that a new entry started after
        ' returning here does not reuse it.
        vSifBlag = 0 'resetovati globalne varijable
        vBrojDokumenta = 0
        vBrojNaloga = 0
        Dim intBrojKolona As Integer
        Dim i As Integer
        Me.Text = NasForm
        NazivForme.Name = NazForme
        ' Only TipK 0 to 9 set strSQL; any other value leaves strSQL as it was before. Val turns
        ' the firm and warehouse codes into numbers, and non-numeric text gives 0.
        If TipK = 0 Then
            ' Documents per partner, joined to MatKomitent by partner code; COUNT(*) gives the
            ' number of item lines in each document.
            strSQL = "SELECT  " & vTabelaP & _
            ".BrojDokumenta, " & vTabelaP & ".SifKomitenta, MatKomitent.Naziv, " & _
            "" & vTabelaP & ".DatDokumenta, COUNT(*) as Redova FROM MatKomitent,  " & vTabelaP & _
            " WHERE  " & vTabelaP & ".SifKomitenta = MatKomitent.Sifra AND  " & vTabelaP & ".Firma = " & Val(vlngSIFRA_FIRME) & " AND  " & vTabelaP & ".Magacin = " & Val(vlngSIFRA_RAC) & _
            " GROUP BY  " & _
            "" & vTabelaP & ".BrojDokumenta, " & vTabelaP & ".SifKomitenta, MatKomitent.Naziv, " & vTabelaP & ".DatDokumenta"
        End If
        'premestanje
        If TipK = 1 Then
            strSQL = "SELECT " & vTabelaP & ".BrojDokumenta, " & vTabelaP & ".MagacinU, MatRac.Naziv, " & vTabelaP & ".DatDokumenta " & _
                  "FROM MatRac, " & vTabelaP & " WHERE " & vTabelaP & ".Firma = MatRac.Firma AND " & vTabelaP & _
                  ".MagacinU = MatRac.Sifra AND  " & vTabelaP & ".Firma = " & Val(vlngSIFRA_FIRME) & " AND " & vTabelaP & ".Magacin = " & Val(vlngSIFRA_RAC) & " GROUP BY  " & vTabelaP & ".BrojDokumenta, " & vTabelaP & ".MagacinU, MatRac.Naziv, " & vTabelaP & ".DatDokumenta "
        End If
        'dnevnik
        If TipK = 2 Then
            ' Journal view: debit and credit totals per document kind and order number, with
            ' Razlika = debit minus credit. It is filtered by firm only, not by warehouse.
            strSQL = "SELECT Vd, Nalog, sum(dug) as [duguje], sum(pot) as [potrazujue], sum(dug) - sum (pot) as [Razlika] FROM " & vTabelaP & " WHERE Firma =" & vlngSIFRA_FIRME & " GROUP BY  Vd, Nalog"
            cmdSpec.Text = "Zbirni Nalog"
        End If
        'pregled kartice
        If TipK = 3 Then
            ' The ORDER BY here is overridden by the grid sort on column 0 below.
            strSQL = "SELECT  Vd, Nalog, sum(dug) as [duguje], sum(pot) as [potrazujue], sum(dug) - sum (pot) as [Saldo] FROM " & vTabelaP & " WHERE Firma =" & vlngSIFRA_FIRME & " GROUP BY Vd, Nalog ORDER BY Vd DESC, Nalog DESC"
        End If
        'prijem
        If TipK = 4 Then
            strSQL = "SELECT " & vTabelaP & ".BrojDokumenta, " & vTabelaP & ".Prodavnica, MatRac.Naziv, " & vTabelaP & ".DatDokumenta " & _
                  "FROM MatRac, " & vTabelaP & " WHERE " & vTabelaP & ".Firma = MatRac.Firma AND " & vTabelaP & _
                  ".Prodavnica = MatRac.Sifra AND  " & vTabelaP & ".Firma = " & Val(vlngSIFRA_FIRME) & " AND " & vTabelaP & ".Magacin = " & Val(vlngSIFRA_RAC) & " GROUP BY  " & vTabelaP & ".BrojDokumenta, " & vTabelaP & ".Prodavnica, MatRac.Naziv, " & vTabelaP & ".DatDokumenta "
        End If
        'Trebovanje
        If TipK = 5 Then
            strSQL = "SELECT " & vTabelaP & ".BrojDokumenta, " & vTabelaP & ".MT, " & vTabelaP & ".DatDokumenta, " & vTabelaP & ".Objekat, " & vTabelaP & ".KontoT FROM   " & vTabelaP & _
                " WHERE  " & vTabelaP & ".Firma = " & Val(vlngSIFRA_FIRME) & " AND " & vTabelaP & _
                ".Magacin = " & Val(vlngSIFRA_RAC) & _
                " GROUP BY  " & vTabelaP & ".BrojDokumenta, " & vTabelaP & _
                ".DatDokumenta, " & vTabelaP & ".MT, " & vTabelaP & ".Objekat, " & vTabelaP & ".KontoT "
        End If
        'Otprema
        If TipK = 6 Then
            strSQL = "SELECT " & vTabelaP & ".BrojDokumenta, " & vTabelaP & ".Vp, " & vTabelaP & ".VD, " & vTabelaP & ".DatDokumenta, COUNT(*) as Redova FROM " & vTabelaP & " WHERE " & vTabelaP & _
              ".Firma = " & Val(vlngSIFRA_FIRME) & " AND  " & vTabelaP & ".Magacin = " & Val(vlngSIFRA_RAC) & " GROUP BY  " & vTabelaP & ".BrojDokumenta, " & vTabelaP & ".Vp, " & vTabelaP & ".VD, " & vTabelaP & ".DatDokumenta"
        End If
        'Blagajna
        If TipK = 7 Then
            ' The column order Sifra, DatDokumenta, NaplataIsplata, BrojDokumenta matters, because
            ' cmdIspravka reads cells 0, 3 and 2 for this kind.
            strSQL = "SELECT " & vTabelaP & ".Sifra, " & vTabelaP & ".DatDokumenta, " & vTabelaP & _
               ".NaplataIsplata, " & vTabelaP & _
              ".BrojDokumenta FROM " & vTabelaP & _
              " WHERE " & vTabelaP & ".Firma = " & Val(vlngSIFRA_FIRME) & _
            " GROUP BY  " & vTabelaP & ".Sifra, " & vTabelaP & ".DatDokumenta, " & vTabelaP & ".NaplataIsplata, " & vTabelaP & ".BrojDokumenta ORDER BY " & vTabelaP & ".DatDokumenta, " & vTabelaP & ".Sifra "
            cmdSpec.Text = "Dnevnik"
        End If
        'Kompenzacija
        If TipK = 8 Then
            ' Column aliases contain spaces, so the brackets are needed.
            strSQL = "SELECT  " & vTabelaP & ".BrojKomitenta as [Broj kompenzacije], " & vTabelaP & ".SifraKomitenta as [Sifra komitenta], MatKomitent.Naziv FROM MatKomitent ," & vTabelaP & _
            " WHERE  " & vTabelaP & ".SifraKomitenta = MatKomitent.Sifra AND  " & vTabelaP & ".Firma = " & Val(vlngSIFRA_FIRME) & _
            " GROUP BY  " & vTabelaP & ".BrojKomitenta, " & vTabelaP & ".SifraKomitenta, MatKomitent.Naziv"
        End If
        'prenos komitenata
        If TipK = 9 Then
            strSQL = "SELECT  " & vTabelaP & _
                   ".BrojDokumenta," & vTabelaP & ".Vp ," & vTabelaP & ".BrojDokDrugi , " & _
                        vTabelaP & ".SifKomitenta, MatKomitent.Naziv, " & vTabelaP & ".DatDokumenta FROM MatKomitent,  " & vTabelaP & _
            " WHERE  " & vTabelaP & ".SifKomitenta = MatKomitent.Sifra AND  " & _
                   vTabelaP & ".Firma = " & Val(vlngSIFRA_FIRME) & " AND  " & vTabelaP & ".Magacin = " & Val(vlngSIFRA_RAC) & _
            " GROUP BY  " & _
            vTabelaP & ".BrojDokumenta, " & vTabelaP & ".Vp, " & vTabelaP & ".BrojDokDrugi , " & vTabelaP & ".SifKomitenta, MatKomitent.Naziv, " & _
                   vTabelaP & ".DatDokumenta"
        End If
        ' BrojRedovaW is read right after the call, and that value, not the grid's own count,
        ' gates the buttons below.
        Call CitajTabelu(myTable10, strSQL, " ")
        BrojRedova = BrojRedovaW
        DataGridView1.RowHeadersVisible = False
        DataGridView1.DataSource = myTable10
        ' Sorts descending on the first column, so the highest document numbers come first.
        DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Descending)
        If TipK = 7 Then
            ' A second Sort replaces the first, so the cash list is ordered by date, newest first.
            DataGridView1.Sort(DataGridView1.Columns(1), System.ComponentModel.ListSortDirection.Descending)
            DataGridView1.Columns(1).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If
        DataGridView1.AllowUserToAddRows = False
        ' Holds the number of rows, not columns. It is read after AllowUserToAddRows is turned
        ' off, so the empty new-row line is not counted and the colouring loop never touches it.
        intBrojKolona = DataGridView1.RowCount
        If TipK = 0 Or TipK = 1 Or TipK = 3 Or TipK = 4 Or TipK = 5 Or TipK = 6 Then
            DataGridView1.Columns(0).Width = 90
            DataGridView1.Columns(1).Width = 90
            DataGridView1.Columns(2).Width = 300
            ' For TipK 3, column 3 is the credit total, so the date format is skipped there.
            If TipK <> 3 Then DataGridView1.Columns(3).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If
        ' Right-aligns the order keys and formats the three amount columns with thousands
        ' separators and two decimals.
        If TipK = 2 Then
            'dnevnik
            DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView1.Columns(0).Width = 40
            DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView1.Columns(1).Width = 50
            DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView1.Columns(2).DefaultCellStyle.Format = "#,##0.00"
            DataGridView1.Columns(2).Width = 170
            DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView1.Columns(3).DefaultCellStyle.Format = "#,##0.00"
            DataGridView1.Columns(3).Width = 170
            DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView1.Columns(4).DefaultCellStyle.Format = "#,##0.00"
            DataGridView1.Columns(4).Width = 170
            ' Only when the list was opened from frmGkNalog, each order whose Razlika (column 4)
            ' is not zero is painted red. For example, debit 100 and credit 90 give 10, so that
            ' row turns red; the selection colour is set too, so the row stays red while selected.
            If NazivForme.Name = "frmGkNalog" Then
                'bojenje neravnoteznih naloga
                For i = 0 To intBrojKolona - 1
                    If DataGridView1.Rows(i).Cells(4).Value <> 0 Then
                        DataGridView1.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.Red
                        DataGridView1.Rows(i).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Red
                    End If
                Next
            End If
        End If
        DataGridView1.Refresh()
        ' With no rows, only the new-entry and close buttons stay usable.
        If BrojRedova > 0 Then
            DataGridView1.Enabled = True
            cmdIspravka.Enabled = True
            cmdStampa.Enabled = True
            cmdSpec.Enabled = True
        Else
            DataGridView1.Enabled = False
            cmdIspravka.Enabled = False
            cmdStampa.Enabled = False
            cmdSpec.Enabled = False
        End If
        cmdUnos.Focus()
    End Sub
    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        ' Keeps the last entered cell; KeyUp and cmdIspravka use its RowIndex as the current row.
        Ee = e
    End Sub
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        inde = 0
        ' RowIndex is -1 for a header click, which has no row to read.
        inde = e.RowIndex
        If inde < 0 Then
            Exit Sub
        End If
        SadrzajCelije = DataGridView1.Rows(inde).Cells(0).Value
        IzabranaSifra = SadrzajCelije
    End Sub
    Private Sub DataGridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp

        'provera is listview-a da li je pritisnut enter na selektovanoj linji
        'ako jeste prebacuje fokus na komandno dugme
        If e.KeyCode = Keys.Enter Then
            inde = 0
            ' Enter moves the grid to the next row and fires CellEnter before KeyUp, so Ee already
            ' points one row down; subtracting 1 gives the row on which Enter was pressed. For
            ' example, Enter on row 2 leaves Ee at 3, so row 2 is read.
            inde = Ee.RowIndex - 1
            If inde < 0 Then
                Exit Sub
            End If
            SadrzajCelije = DataGridView1.Rows(inde).Cells(0).Value
            IzabranaSifra = SadrzajCelije
            Exit Sub
        End If
    End Sub
    Private Sub cmdUnos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnos.Click
        ' False tells the opened form to start a new document instead of loading one.
        vIspravkaGrid = False
        Call Selekcija()
    End Sub
    ''' <summary>
    ''' Opens the entry form whose name matches, as a modal dialog; a name not listed opens nothing.
    ''' When the dialog closes and this form is activated again, Activated reloads the list.
    ''' </summary>
    Private Sub Selekcija()
        If NazivForme.Name = "frmMagPri" Then
            frmMagPri.ShowDialog()
        End If
        If NazivForme.Name = "frmMagOtp" Then
            frmMagOtp.ShowDialog()
        End If
        If NazivForme.Name = "frmMagOst" Then
            frmMagOst.ShowDialog()
        End If
        If NazivForme.Name = "frmMagTre" Then
            frmMagTre.ShowDialog()
        End If
        If NazivForme.Name = "frmRobPopis" Then
            frmRobPopis.ShowDialog()
        End If
        If NazivForme.Name = "frmRobPredRac" Then
            frmRobPredRac.ShowDialog()
        End If
    End Sub
    Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click
        ' StampaIzGrida marks printing started from this list, and DugmeUGridu = True sets it
        ' apart from cmdSpec, which sends False. Vd is reset to 0 for the journal case.
        StampaIzGrida = True
        DugmeUGridu = True
        Vd = 0 'ako je dnevnik
        If NazivForme.Name = "frmMagPri" Then
            frmRobStampaDok.ShowDialog()
        End If
        If NazivForme.Name = "frmMagOtp" Then
            frmRobStampaDok.ShowDialog()
        End If
        If NazivForme.Name = "frmMagOst" Then
            frmRobStampaDok.ShowDialog()
        End If
        If NazivForme.Name = "frmMagTre" Then
            frmRobStampaDok.ShowDialog()
        End If
        If NazivForme.Name = "frmRobPopis" Then
            frmRobStampaDok.ShowDialog()
        End If
        If NazivForme.Name = "frmRobPredRac" Then
            frmRobStampaDok.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Unlike cmdStampa, this opens the print form whatever form called the list.
    ''' </summary>
    Private Sub cmdSpec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec.Click
        StampaIzGrida = True
        DugmeUGridu = False
        Vd = 0 'ako je dnevnik
        frmRobStampaDok.ShowDialog()
    End Sub
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A double-click does the same as the edit button, using the row in Ee.
        cmdIspravka_Click(sender, e)
    End Sub
    Private Sub cmdIspravka_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIspravka.Click
        inde = 0
        inde = Ee.RowIndex
        If inde < 0 Then
            Exit Sub
        End If
        ' For the cash list the key is Sifra in cell 0, with the document number in cell 3 and
        ' NaplataIsplata in cell 2 going into vBrojNaloga. Other kinds take the document number
        ' from cell 0 and pass cell 1 through Val, where non-numeric text becomes 0.
        If TipK = 7 Then 'za blagajnu, kod nje je  sifra dokumenta
            vSifBlag = DataGridView1.Rows(inde).Cells(0).Value
            vBrojDokumenta = DataGridView1.Rows(inde).Cells(3).Value
            vBrojNaloga = DataGridView1.Rows(inde).Cells(2).Value
        Else
            vBrojDokumenta = DataGridView1.Rows(inde).Cells(0).Value
            vBrojNaloga = Val(DataGridView1.Rows(inde).Cells(1).Value)
        End If

        ' Sets edit mode before Selekcija so the opened form loads the chosen document instead of
        ' starting a new one.
        vIspravkaGrid = True
        Call Selekcija()
    End Sub
    Private Sub cmdKraj_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKraj.Click

        Me.Close()
    End Sub
    Private Sub frmGridDok_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' CloseMinForma runs before the form is disposed, while it can still be passed as Me.
        Call CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Runs MinMaxForma on every resize, including minimise and restore.
        Call MinMaxForma(Me)
        Exit Sub
    End Sub
End Class
