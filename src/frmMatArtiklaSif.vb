' Prints a Crystal Reports list of MatArtikla articles whose Sifra falls within a chosen range. On
' load it reads the smallest and largest Sifra into T1 and T2, and disables cmdPrikazi when the
' table has no articles. Clicking cmdPrikazi builds a new report and disposes the earlier one held
' in reportG. It then sorts the report by name or code, limits it to the range and shows it in the
' viewer. Closing the form disposes reportG.
Imports System.Data

Public Class frmMatArtiklaSif
    Dim myTable1 As New DataTable
    Dim red1 As DataRow
    Dim BrojRedova As Integer


    Private Sub frmMatArtiklaSif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ovaj kod namenjen je za najmanju i najvecu sifru iz tabele radi upravo prikazivanja u Forma za Sifre
        strSQL = "SELECT MIN(Sifra) AS [NajmanjaSifra], MAX(Sifra) AS [NajvecaSifra] FROM MatArtikla"
        CitajTabelu(myTable1, strSQL, " ")
        BrojRedova = BrojRedovaW
        red1 = RedW
        ' MIN and MAX give NULL on an empty table, so a null largest code means there are no
        ' articles and nothing can be shown.
        If IsDBNull(red1("NajvecaSifra")) Then
            cmdPrikazi.Enabled = False
            cmdKraj.Focus()
        Else
            cmdPrikazi.Enabled = True
            T1.Text = CStr(red1("NajmanjaSifra"))
            T2.Text = CStr(red1("NajvecaSifra"))
        End If
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        Dim report As New rptArtikli
        If reportG IsNot Nothing AndAlso reportG IsNot report Then reportG.Dispose()
        reportG = report
        Dim sifraili As String
        sifraili = "Naziv"
        If RadioButton2.Checked Then
            sifraili = "Sifra"
        End If
        Dim report_table As CrystalDecisions.CrystalReports.Engine.DatabaseFieldDefinition = report.Database.Tables("MatArtikla").Fields.Item(sifraili)
        Dim report_sortField As CrystalDecisions.CrystalReports.Engine.SortField = report.DataDefinition.SortFields.Item(1) ' Sort with secondary(second) level priority(grouping) 
        ' The sort field is replaced only when the second sort entry is a group sort; otherwise
        ' the report keeps its own ordering.
        If report_sortField.SortType = CrystalDecisions.Shared.SortFieldType.GroupSortField Then
            ' group is sorted by the data values in this field 
            report_sortField.Field = report_table
            ' sort in descending order 
            report_sortField.SortDirection = CrystalDecisions.Shared.SortDirection.DescendingOrder
        End If
        '.................. end(gruping in groups)
        report.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
        ' Codes are compared as quoted text, so the range is alphabetical: from '1' to '2' also
        ' takes '10'. Doubling single quotes keeps a typed quote from ending the literal.
        strUslov = "{MatArtikla.Sifra}>= '" & Replace(T1.Text, "'", "''") & "' and {MatArtikla.Sifra}<= '" & Replace(T2.Text, "'", "''") & "'"
        report.RecordSelectionFormula = strUslov
        CrystalReportViewer1.ReportSource = report
        CrystalReportViewer1.DisplayGroupTree = False
    End Sub


    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMatArtiklaSif_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        reportG.Dispose()
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub
End Class
