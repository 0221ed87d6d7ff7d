' Lets the user view and maintain the tables of the open Access database through the shared OleDb
' connection cnADONet1. cmdSveTabele fills ComboBox1 with table names. Prikazi loads the chosen
' table into the grid, and Button1 writes grid edits back through the shared myAdapter.
' NullEliminisi replaces nulls in the current table vTabelaP with type defaults, either on demand
' or after each table import. Button2 empties every listed table and refills it from another .mdb
' file, so the list must be filled first.
Imports System.Data.OleDb
Public Class frmIzmenaBaze
    Dim myTable10 As New DataTable
    Private Sub Prikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Prikazi.Click
        ' An empty combo keeps the previous vTabelaP, so the table last used is loaded again.
        If Len(ComboBox1.Text) <> 0 Then vTabelaP = ComboBox1.Text
        strSQL = "SELECT  *  FROM " & ImeTabele(vTabelaP)
        myTable10 = New DataTable
        CitajTabelu(myTable10, strSQL, " ")
        ' An empty result leaves the grid as it was and keeps Prikazi enabled for another try.
        If BrojRedovaW < 1 Then Exit Sub
        PrikaziGrid(myTable10)
        ' After one load, only a double-click on the form enables Prikazi again.
        Prikazi.Enabled = False
    End Sub
    Private Sub PrikaziGrid(ByVal tabela As DataTable)
        DataGridView1.DataSource = tabela
        DataGridView1.Show()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Saves the grid's edits to myTable10 through the shared adapter.
        myAdapter.Update(myTable10)
    End Sub

    Private Function ImeTabele(ByVal naziv As String) As String
        ' Wraps the name in brackets for SQL and strips any ']' so the name cannot close the
        ' bracket early; for example "a]b" becomes "[ab]".
        Return "[" & Replace(naziv, "]", "") & "]"
    End Function

    Private Sub cmdSveTabele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSveTabele.Click
        Dim i As Integer
        Dim row As System.Data.DataRow
        Dim tabela As DataTable

        ' In each schema row, item 2 is the table name and item 3 its type. Only "TABLE" rows are
        ' listed, and names starting with "~" are skipped.
        tabela = cnADONet1.GetSchema("Tables")
        ComboBox1.Items.Clear()

        For Each row In tabela.Rows
            i = i + 1
            If row.Item(3) = "TABLE" Then
                If Mid(row.Item(2), 1, 1) <> "~" Then ComboBox1.Items.Add(row.Item(2))
            End If
        Next

    End Sub

    ''' <summary>
    ''' A double-click on the form enables every command button again, including any disabled by
    ''' earlier use.
    ''' </summary>
    Private Sub frmIzmenaBaze_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDoubleClick
        ComboBox1.Enabled = True
        Prikazi.Enabled = True
        Button1.Enabled = True
        cmdZameniNull.Enabled = True
        cmdSveTabele.Enabled = True
        Button2.Enabled = True
    End Sub

    Private Sub cmdZameniNull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZameniNull.Click
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        ' Falls back to the previous vTabelaP when the combo is empty, as Prikazi does.
        If Len(ComboBox1.Text) <> 0 Then vTabelaP = ComboBox1.Text

        NullEliminisi()
        Me.Cursor = Windows.Forms.Cursors.Default
        MsgBox("Zavrsna zamena")
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim vImeBaze As String
        OpenFileDialog1.InitialDirectory = "C:\evrilix"
        OpenFileDialog1.Title = "Izaberi BAZU iz koje se prenose podaci"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Access basa (*.mdb)|*.mdb"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        vImeBaze = OpenFileDialog1.FileName

        Const TXT = "Da li zelite da se PODACI IZ BAZE : "
        Const TXT2 = "  PRENESU u bazu "

        ' The transfer goes ahead only on Yes; any other answer exits.
        If MsgBox(TXT & vImeBaze & TXT2 & putD, MsgBoxStyle.YesNo, "UPOZORENJE ! Stari podaci u bazi " & putD & " ce biti UNISTENI") = MsgBoxResult.Yes Then
        Else
            Exit Sub
        End If

        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        ' Only tables already in ComboBox1 are copied, so if cmdSveTabele has not run, nothing is
        ' transferred.
        For i As Integer = 0 To ComboBox1.Items.Count - 1
            vTabelaP = ComboBox1.Items(i)
            ' Shows which table is being processed.
            ComboBox1.Text = vTabelaP
            strSQL = "DELETE FROM " & ImeTabele(vTabelaP)
            mySelectComand.CommandText = strSQL
            mySelectComand.Connection = cnADONet1
            ' The DELETE runs outside the Try, so a failure here ends the whole transfer. A failed
            ' INSERT is only reported, and the loop moves on to the next table.
            Razno = mySelectComand.ExecuteNonQuery()
            Try
                ' The IN clause reads the table of the same name from the chosen file, with single
                ' quotes in the path doubled. SELECT * expects both tables to have matching column
                ' layouts.
                strSQL = "INSERT INTO " & ImeTabele(vTabelaP) & " SELECT * FROM " & ImeTabele(vTabelaP) & " IN '" & Replace(vImeBaze, "'", "''") & "'  "
                mySelectComand.CommandText = strSQL
                mySelectComand.Connection = cnADONet1
                Razno = mySelectComand.ExecuteNonQuery()
                NullEliminisi()
            Catch ex As Exception
                MsgBox("GRESKA u TABELI " & vTabelaP & " " & ex.Message)
            End Try
        Next
        Me.Cursor = Windows.Forms.Cursors.Default
        MsgBox("Zavrsna prenos")

    End Sub
    Private Sub NullEliminisi()
        Dim tabela_s_K As DataTable
        Dim red_s_K As System.Data.DataRow
        Dim strvTyp() As String
        Dim BrojKolonaK As Integer, h1 As Integer
        Dim BrojKolona As Integer

        Dim TabelaK As New DataTable
        Dim BrojUpd As Integer
        Dim j As Integer, i As Integer

        strSQL = "SELECT  *  FROM " & ImeTabele(vTabelaP)
        Dim mySelectComand = New OleDbCommand(strSQL, cnADONet1)
        Dim myDataReader As OleDbDataReader = mySelectComand.ExecuteReader()
        Try
            ' The schema table has one row per column, and item 5 is its DataType. strvTyp
            ' therefore lines up by ordinal with the columns of TabelaK, which is read by the same
            ' SELECT.
            tabela_s_K = myDataReader.GetSchemaTable()
        Finally
            myDataReader.Close()
            mySelectComand.Dispose()
        End Try
        BrojKolonaK = tabela_s_K.Rows.Count

        ReDim strvTyp(BrojKolonaK - 1)
        For h1 = 0 To BrojKolonaK - 1
            red_s_K = tabela_s_K.Rows(h1)
            strvTyp(h1) = red_s_K(5).ToString
        Next
        CitajTabelu(TabelaK, strSQL, " ")
        If BrojRedovaW < 1 Then Exit Sub

        BrojKolona = TabelaK.Columns.Count
        BrojUpd = 0
        ' A null gets a default by type: String becomes " ", integer and floating types become 0,
        ' Boolean becomes False, and DateTime becomes 1 Jan 2001. Other types stay null. For
        ' example, a row with a null text field and a null yes/no field ends with " " and False,
        ' and BrojUpd rises by 2.
        For i = 0 To BrojRedovaW - 1
            RedW = TabelaK.Rows(i)
            For j = 0 To BrojKolona - 1
                If IsDBNull(RedW.Item(j)) Then
                    If strvTyp(j) = "System.String" Then
                        RedW.Item(j) = " "
                        BrojUpd = BrojUpd + 1
                    End If
                    If strvTyp(j) = "System.Int32" Or strvTyp(j) = "System.Int16" Then
                        RedW.Item(j) = 0
                        BrojUpd = BrojUpd + 1
                    End If
                    If strvTyp(j) = "System.Single" Or strvTyp(j) = "System.Double" Or strvTyp(j) = "System.Decimal" Then
                        RedW.Item(j) = 0
                        BrojUpd = BrojUpd + 1
                    End If
                    If strvTyp(j) = "System.Boolean" Then
                        RedW.Item(j) = False
                        BrojUpd = BrojUpd + 1
                    End If
                    If strvTyp(j) = "System.DateTime" Then
                        RedW.Item(j) = #1/1/2001#
                        BrojUpd = BrojUpd + 1
                    End If
                End If
            Next
        Next
        ' Writes the replaced values back through the shared adapter.
        myAdapter.Update(TabelaK)

        mySelectComand.Dispose()
        myDataReader.Close()
        myTable10.Dispose()
    End Sub

    Private Sub frmIzmenaBaze_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' CloseMinForma gets the form before it is closed and disposed.
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Every resize is passed to MinMaxForma.
        MinMaxForma(Me)
    End Sub
End Class
