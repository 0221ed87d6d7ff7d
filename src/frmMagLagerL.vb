' Filters warehouse stock records by the entered account and shows them as a Crystal report in the
' embedded viewer. When the form activates, the account box is filled from the shared Konto value.
' Enter in that box moves to the show button, and Escape there closes the form. The show button
' builds a record selection formula from company, warehouse and account, keeping only rows whose
' in and out quantities differ. It then picks one of two report classes by TipKL and hands the
' report to Stampa, which keeps it in reportG until it is replaced or the form closes.
Imports System.Data
Imports System.Data.OleDb

Public Class frmMagLagerL

    Private Sub frmMagLagerL_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        NazivForme = Me
        T1.Text = Konto
        ' Selecting the whole text lets typing replace the account instead of appending to it.
        Call T1.Select(0, Len(T1.Text))
        Call T1.Focus()
    End Sub

    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        Call cmdPrikazi.Focus()
                    Case Else
                        Call T1.Focus()
                End Select
            Case Keys.Escape
                Select Case ImePolja
                    Case "T1"
                        Call Me.Close()
                    Case Else
                        Call Nazad(StojiNaTB)
                End Select
        End Select
    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Enter
        StojiNaTB = sender
        Call StojiNaTB.Select(0, Len(StojiNaTB.Text))
        Call StojiNaTB.Focus()
    End Sub

    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Leave
        StojiNaTB.BackColor = Color.White
        vintIndexTB = StojiNaTB
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        ' Single quotes are doubled so the text stays one formula string, e.g. O'Neil becomes
        ' 'O''Neil'.
        strUslov = "{MagCene.Firma}=" + CStr(vlngSIFRA_FIRME) + " and {MagCene.Magacin}=" + CStr(vlngSIFRA_RAC) + _
                   " and {MagCene.Konto}= '" + Replace(T1.Text, "'", "''") + "'  and {MagCene.Ulaz} <> {MagCene.Izlaz}"
        Select Case TipKL
            Case 1
                Dim crRep2 As New rptMagLagerL2
                Dim crParam As New CrystalDecisions.Shared.ParameterValues
                Dim daDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue

                ' The chosen radio button passes either "Naziv" or "SifArtikla" to the report's
                ' "Proba" parameter.
                If RadioButton2.Checked = True Then
                    daDiscrete.Value = "Naziv"
                    crParam.Add(daDiscrete)
                    crRep2.SetParameterValue("Proba", crParam)
                Else
                    daDiscrete.Value = "SifArtikla"
                    crParam.Add(daDiscrete)
                    crRep2.SetParameterValue("Proba", crParam)
                End If

                crRep2.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
                strUslov = "{MagCene.Firma}=" + CStr(vlngSIFRA_FIRME) + " and {MagCene.Magacin}=" + CStr(vlngSIFRA_RAC) + " and {MagCene.Konto}= '" + Replace(T1.Text, "'", "''") + "' and {MagCene.Ulaz} <> {MagCene.Izlaz}"
                ' A non-empty T2 adds a test that its text occurs within the article name, since
                ' IN on strings is a substring test in Crystal formulas.
                If T2.Text <> "" Then
                    strUslov = " {MagCene.Firma}=" + CStr(vlngSIFRA_FIRME) + " and {MagCene.Magacin}=" + CStr(vlngSIFRA_RAC) + " and {MagCene.Konto}= '" + Replace(T1.Text, "'", "''") + "' and {MagCene.Ulaz} <> {MagCene.Izlaz}  AND '" + Replace(T2.Text, "'", "''") + "' IN {MatArtikla.Naziv} "
                End If
                ' Stampa applies strUslov as the selection formula, so strUslov must be final
                ' before this call.
                Call Stampa(crRep2)
            ' Any TipKL other than 1 uses the formula built at the start of the handler, with no
            ' sort parameter and no T2 filter.
            Case Else
                Dim crRep As New rptMagLagerL
                crRep.RecordSelectionFormula = strUslov
                CrystalReportViewer1.DisplayGroupTree = False
                CrystalReportViewer1.ReportSource = crRep
                Call Stampa(crRep)
        End Select

        
    End Sub


    Private Sub Stampa(ByVal report1 As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ' Only a different earlier report is disposed, so passing the report already shown never
        ' releases it.
        If reportG IsNot Nothing AndAlso reportG IsNot report1 Then reportG.Dispose()
        reportG = report1
        report1.RecordSelectionFormula = strUslov
        ' The connection is set here as well, so every report shown through this method uses putD.
        report1.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
        CrystalReportViewer1.DisplayGroupTree = False
        CrystalReportViewer1.ReportSource = report1
        CrystalReportViewer1.Zoom(125)
        CrystalReportViewer1.Show()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMagLagerL_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The report still held in reportG is released before the shared form cleanup runs.
        reportG.Dispose()
        Call CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call MinMaxForma(Me)
    End Sub
End Class
