''' <summary>
''' Builds and shows a stock report. cmdPrikazi_Click creates a new rptMagStanje and points its
''' connection at putD. It composes a selection formula from the firm code and the T1, T2 and
''' optional T3 boxes, and sets the Proba and Proba1 parameters from radio buttons. It then hands
''' the report to the viewer. The shared reportG always holds the latest report so it can be
''' disposed on replacement and on close. Activated refills T1 and T2 from shared values each time
''' the form gains focus.
''' </summary>
Public Class frmMagStanjeSif
    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        Dim rptDoc As New rptMagStanje
        ' The previous report is disposed before the new one replaces it in reportG.
        If reportG IsNot Nothing Then reportG.Dispose()
        reportG = rptDoc
        rptDoc.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
        Dim addSification As String = ""
        ' Val turns non-numeric T1 text into 0; doubling quotes keeps the Konto literal intact,
        ' e.g. a'b becomes 'a''b'. addSification is empty, so it adds nothing.
        strUslov = "{MagStanje.Firma}=" & vlngSIFRA_FIRME & " and {MagStanje.Magacin}= " & Val(T1.Text) & "  and {MagStanje.Konto}= '" & T2.Text.Replace("'", "''") & "'" & addSification
        ' With T3 filled, the whole formula is rebuilt with an extra test that the T3 text occurs
        ' inside {MatArtikla.Naziv}.
        If T3.Text <> "" Then
            strUslov = "{MagStanje.Firma}=" & vlngSIFRA_FIRME & " and {MagStanje.Magacin}= " & Val(T1.Text) & "  and {MagStanje.Konto}= '" & T2.Text.Replace("'", "''") & "' AND '" & T3.Text.Replace("'", "''") & "' IN {MatArtikla.Naziv}"
        End If
        Dim fpv2 As New CrystalDecisions.Shared.ParameterValues
        Dim dpv2 As New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Proba gets "Naziv" when RadioButton4 is checked and "SifArtikla" otherwise; Proba1 below
        ' works the same way with RadioButton2.
        If RadioButton4.Checked = True Then
            dpv2.Value = "Naziv"
            fpv2.Add(dpv2)
            rptDoc.SetParameterValue("Proba", fpv2)
        Else
            dpv2.Value = "SifArtikla"
            fpv2.Add(dpv2)
            rptDoc.SetParameterValue("Proba", fpv2)
        End If
        Dim fpv3 As New CrystalDecisions.Shared.ParameterValues
        Dim dpv3 As New CrystalDecisions.Shared.ParameterDiscreteValue
        If RadioButton2.Checked = True Then
            dpv3.Value = "BezNule"
            fpv3.Add(dpv3)
            rptDoc.SetParameterValue("Proba1", fpv3)
        Else
            dpv3.Value = "SaNulom"
            fpv3.Add(dpv3)
            rptDoc.SetParameterValue("Proba1", fpv3)
        End If
        ' The formula and parameters are set before ReportSource is assigned.
        rptDoc.RecordSelectionFormula = strUslov
        CrystalReportViewer1.ReportSource = rptDoc
        CrystalReportViewer1.DisplayGroupTree = False

    End Sub
    Private Sub frmMagStanjeSif_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Because this runs on every activation, any edits to T1 and T2 are replaced when the user
        ' returns to the form.
        T1.Text = vlngSIFRA_RAC
        T2.Text = Konto
        cmdPrikazi.Focus()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMagStanjeSif_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        reportG.Dispose()
        ' CloseMinForma runs before the form closes and is disposed.
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub
End Class
