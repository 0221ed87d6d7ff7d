''' <summary>
''' Shows one of four code-list reports in a Crystal Reports viewer, chosen by vTabelaP, which also
''' sets the window title when the form loads. Pressing cmdPrikazi builds the matching report,
''' connects it through putD, stores it in reportG and shows it, disposing the report it replaces.
''' Closing the form disposes reportG and passes the form to CloseMinForma.
''' </summary>
Public Class frmMatSif
    Inherits System.Windows.Forms.Form
    Dim myTable1 As New DataTable
    Dim red1 As DataRow
    Dim BrojRedova As Integer

    Private Sub frmMatSif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If vTabelaP matches none of the four names, the title set in the designer stays.
        If vTabelaP = "MatRac" Then Me.Text = "RACUNOPOLAGACI"
        If vTabelaP = "MatVp" Then Me.Text = "VRSTA PROMENE"
        If vTabelaP = "MatKonto" Then Me.Text = "KONTO"
        If vTabelaP = "MatVd" Then Me.Text = "VRSTA DOKUMENTA"
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        Dim reportRac As rptRac
        Dim reportVp As rptVp
        Dim reportKonto As rptKonto
        Dim reportVd As rptVd
        ' The current report is captured before replacement so it can be disposed afterwards; if
        ' vTabelaP matches no branch, the source is unchanged and nothing is disposed.
        Dim prethodni As IDisposable = TryCast(CrystalReportViewer1.ReportSource, IDisposable)
        If vTabelaP = "MatRac" Then
            reportRac = New rptRac
            reportG = reportRac
            reportRac.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
            ' Only the MatRac report is filtered, to rows whose Firma equals vlngSIFRA_FIRME;
            ' strUslov is not local, so it keeps this formula after the method ends.
            strUslov = "{MatRac.Firma}=" & vlngSIFRA_FIRME
            reportRac.RecordSelectionFormula = strUslov
            CrystalReportViewer1.ReportSource = reportRac
        End If
        If vTabelaP = "MatVp" Then
            reportVp = New rptVp
            reportG = reportVp
            reportVp.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
            CrystalReportViewer1.ReportSource = reportVp
        End If
        If vTabelaP = "MatKonto" Then
            reportKonto = New rptKonto
            reportG = reportKonto
            reportKonto.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
            CrystalReportViewer1.ReportSource = reportKonto
        End If

        If vTabelaP = "MatVd" Then
            reportVd = New rptVd
            reportG = reportVd
            reportVd.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
            CrystalReportViewer1.ReportSource = reportVd
        End If
        ' The identity check keeps a report that is still on screen from being disposed.
        If prethodni IsNot Nothing AndAlso prethodni IsNot CrystalReportViewer1.ReportSource Then
            prethodni.Dispose()
        End If
        CrystalReportViewer1.DisplayGroupTree = False
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMatSif_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the report that the last cmdPrikazi click put into reportG.
        reportG.Dispose()
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MinMaxForma(Me)
    End Sub

End Class
