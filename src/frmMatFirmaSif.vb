' Prints firms from MatFirma whose Sifra falls in the range typed into T1 and T2. On load, the
' smallest and largest existing codes prefill that range; when MatFirma has no rows, the show
' button stays disabled. Clicking show builds a Crystal selection formula and displays the layout
' chosen by Option1.
Imports Magacinsko.Zajednicko


Public Class frmMatFirmaSif
    Dim myTable1 As New DataTable
    Dim red1 As DataRow
    Dim BrojRedova As Integer
    Private Sub frmMatFirmaSif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strSQL = "SELECT MIN(Sifra) AS [NajmanjaSifra], MAX(Sifra) AS [NajvecaSifra] FROM MatFirma"
        CitajTabelu(myTable1, strSQL, " ")
        red1 = RedW
        ' MAX over an empty table returns NULL, so a null NajvecaSifra means no firm exists yet
        ' and there is nothing to show.
        If IsDBNull(red1.Item("NajvecaSifra")) = True Then 'prva upotreba programa
            cmdPrikazi.Enabled = False
            cmdKraj.Focus()
        Else
            cmdPrikazi.Enabled = True
            T1.Text = red1.Item("NajmanjaSifra")
            T2.Text = red1.Item("NajvecaSifra")
        End If
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        ' Captured first so the old report is disposed only after the viewer holds the new one.
        Dim stariIzvor As IDisposable = TryCast(CrystalReportViewer1.ReportSource, IDisposable)
        Dim kzb As New rptFirma1
        Dim kzb2 As New rptFirma2

        kzb.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
        kzb2.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
        ' Val turns unreadable text into 0, so T1 "abc" and T2 "50" select codes 0 through 50.
        strUslov = "{MatFirma.Sifra}>=" & Val(T1.Text) & " and {MatFirma.Sifra}<=" & Val(T2.Text)
        If Option1.Checked = True Then
            kzb2.RecordSelectionFormula = strUslov
            CrystalReportViewer1.ReportSource = kzb2
            ' Only the chosen layout stays alive; the unused one is disposed at once.
            kzb.Dispose()
        Else
            kzb.RecordSelectionFormula = strUslov
            CrystalReportViewer1.ReportSource = kzb
            kzb2.Dispose()
        End If
        If stariIzvor IsNot Nothing Then stariIzvor.Dispose()

        CrystalReportViewer1.DisplayGroupTree = False
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMatFirmaSif_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim tekuciIzvor As IDisposable = TryCast(CrystalReportViewer1.ReportSource, IDisposable)
        ' Detached from the viewer before disposal so the viewer never points at a disposed
        ' report.
        CrystalReportViewer1.ReportSource = Nothing
        If tekuciIzvor IsNot Nothing Then tekuciIzvor.Dispose()
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MinMaxForma(Me)
    End Sub
End Class
