''' <summary>
''' Prints the MatKomitent records whose Sifra lies in a range the user enters, using one of two
''' Crystal reports chosen by Option1. On load, the lowest and highest Sifra are read to prefill the
''' bounds. Each click builds a selection formula, shows a new report and disposes the previous one.
''' Closing the form disposes whichever report is still held.
''' </summary>
Public Class frmMatKomitentSif
    Dim myTable1 As New DataTable
    Dim red1 As DataRow
    Dim BrojRedova As Integer
    Dim rptTekuci As IDisposable
    Private Sub frmMatKomitentSif_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strSQL = "SELECT MIN(Sifra) AS [NajmanjaSifra], MAX(Sifra) AS [NajvecaSifra] FROM MatKomitent"
        CitajTabelu(myTable1, strSQL, " ")
        BrojRedova = BrojRedovaW
        red1 = RedW
        ' An empty MatKomitent makes MAX return NULL, so showing is disabled and focus moves to
        ' closing.
        If IsDBNull(red1.Item("NajvecaSifra")) Then
            cmdPrikazi.Enabled = False
            cmdKraj.Focus()
        Else
            cmdPrikazi.Enabled = True
            T1.Text = red1.Item("NajmanjaSifra")
            T2.Text = red1.Item("NajvecaSifra")
        End If

    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        ' The old report is held here and disposed only after the viewer has its new source, so
        ' the viewer never points at a disposed report.
        Dim stari As IDisposable = rptTekuci
        ' Val turns non-numeric text into 0, so "abc" and "50" give Sifra>=0 and Sifra<=50.
        strUslov = "{MatKomitent.Sifra}>=" & Val(T1.Text) & " and {MatKomitent.Sifra}<=" & Val(T2.Text)
        If Option1.Checked = True Then
            Dim rpt2 As New rptKomit2
            rpt2.DataSourceConnections(0).SetConnection(putD, putD, False)
            rpt2.RecordSelectionFormula = strUslov
            Me.CrystalReportViewer1.ReportSource = rpt2
            rptTekuci = rpt2
        Else
            Dim rpt1 As New rptKomit1
            rpt1.DataSourceConnections(0).SetConnection(putD, putD, False)
            rpt1.RecordSelectionFormula = strUslov
            Me.CrystalReportViewer1.ReportSource = rpt1
            rptTekuci = rpt1
        End If
        If stari IsNot Nothing Then stari.Dispose()
        Me.CrystalReportViewer1.DisplayGroupTree = False
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub
    Private Sub frmMatKomitentSif_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call CloseMinForma(Me)
        If rptTekuci IsNot Nothing Then
            rptTekuci.Dispose()
            ' Clearing the field keeps a later pass from disposing the same report again.
            rptTekuci = Nothing
        End If
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call MinMaxForma(Me)
    End Sub

End Class
