''' <summary>
''' Shows a Crystal report for a range of document numbers in the embedded viewer, or a range of
''' Nalog numbers when TipK is 2. On load the range in T1 and T2 is filled either from the smallest
''' and largest number stored for the current company or, when StampaIzGrida is False, from the
''' single number ZadatBroj. cmdPrikazi_Click turns the range into the record selection formula
''' strUslov, picks a report class by vTabelaP and DugmeUGridu, and hands it to Stampa or
''' StampaSpec. Both keep the report in reportG, which is disposed when the form closes.
''' </summary>
Public Class frmRobStampaDok

    ''' <summary>
    ''' Receives the one-row MIN/MAX result, whose row is then taken from RedW into red1.
    ''' </summary>
    Dim myTable1 As New DataTable
    Dim red1 As DataRow
    Dim myTable30 As New DataTable
    Dim red30 As DataRow
    Dim BrojRedova As Integer

    Private Sub frmRobStampaDok_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The shared NazivForme is pointed at this form on every activation, not only on load.
        NazivForme = Me
    End Sub

    Private Sub frmRobStampaDok_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        NazivForme = Me

        ' One query returns both ends of the range, limited to the current company.
        strSQL = "SELECT MIN(BrojDokumenta) AS [NajmanjaSifra], MAX(BrojDokumenta) AS [NajvecaSifra] FROM " & vTabelaP & " WHERE Firma = " & vlngSIFRA_FIRME
        If TipK = 2 Then
            strSQL = "SELECT MIN(Nalog) AS [NajmanjaSifra], MAX(Nalog) AS [NajvecaSifra] FROM " & vTabelaP & " WHERE Firma = " & vlngSIFRA_FIRME
        End If

        If StampaIzGrida = True Then
            CitajTabelu(myTable1, strSQL, " ")
            BrojRedova = BrojRedovaW
            red1 = RedW

            ' MAX yields NULL when the company has no rows, so printing is disabled, focus goes to
            ' the exit button and T1 and T2 stay as they are.
            If IsDBNull(red1("NajvecaSifra")) = True Then
                cmdPrikazi.Enabled = False
                cmdKraj.Focus()
                Exit Sub
            Else
                cmdPrikazi.Enabled = True
            End If

            T1.Text = red1("NajmanjaSifra")
            T2.Text = red1("NajvecaSifra")
        Else
            ' Equal ends make the range cover exactly one document.
            T1.Text = ZadatBroj
            T2.Text = ZadatBroj
        End If

    End Sub


    ''' <summary>
    ''' Shared by T1, T2 and T3. Enter in T3 moves to the print button and does nothing in T1 or T2.
    ''' Escape in T1 closes the form and in T2 or T3 calls Nazad.
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T2.KeyDown, T3.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name

        Select Case e.KeyCode
            Case Keys.Enter
                Select Case ImePolja
                    Case "T3"
                        cmdPrikazi.Focus()
                    Case Else

                End Select
            Case Keys.Escape
                Select Case ImePolja
                    Case "T1"
                        Me.Close()
                    Case Else
                        Nazad(StojiNaTB)
                End Select
        End Select
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        ' Val reads the leading number and gives 0 for empty text. With company 3, Magacin 5, T1
        ' "10" and T2 "20" on MagPri this gives "{MagPri.Firma}=3 and {MagPri.Magacin}=5 and
        ' {MagPri.BrojDokumenta}>=10 and {MagPri.BrojDokumenta}<=20".
        strUslov = "{" & vTabelaP & ".Firma}=" & vlngSIFRA_FIRME & " and " & "{" & vTabelaP & ".Magacin}=" & vlngSIFRA_RAC & " and " & _
                   "{" & vTabelaP & ".BrojDokumenta}>=" & Val(T1.Text) & " and " & "{" & vTabelaP & ".BrojDokumenta}<=" & Val(T2.Text)

        If TipK = 2 Then
            ' For TipK 2 the formula replaces the one above and has no Magacin condition. A Vd of
            ' 99999 leaves out the Vd condition.
            If Vd = 99999 Then
                strUslov = "{Nalog.Firma}=" & vlngSIFRA_FIRME & " and " & "{Nalog.Nalog}>=" & Val(T1.Text) & " and " & "{Nalog.Nalog}<=" & Val(T2.Text)
            Else
                strUslov = "{Nalog.Firma}=" & vlngSIFRA_FIRME & " and {Nalog.Vd}=" & Vd & " and " & "{Nalog.Nalog}>=" & Val(T1.Text) & " and " & "{Nalog.Nalog}<=" & Val(T2.Text)

                ' GkAnalitika overrides again, using its own fields and no Vd condition.
                If vTabelaP = "GkAnalitika" Then
                    strUslov = "{GkAnalitika.Firma}=" & vlngSIFRA_FIRME & " and " & "{GkAnalitika.Nalog}>=" & Val(T1.Text) & " and " & "{GkAnalitika.Nalog}<=" & Val(T2.Text)
                End If
            End If
        End If

        ' When DugmeUGridu is True, the standard report goes through Stampa and receives T3 as a
        ' parameter. Otherwise the Spec variant goes through StampaSpec without it. For
        ' MagRezervacije, MagTre and RobPopisKon the False case shows nothing new.
        If vTabelaP = "MagPri" Then
            If DugmeUGridu = True Then
                Dim rptMagPr As New rptMagPri

                Stampa(rptMagPr)
            Else
                Dim rptMagPrS As New rptMagPrijemniceSpec

                StampaSpec(rptMagPrS)
            End If
        End If

        If vTabelaP = "MagOtp" Then
            If DugmeUGridu = True Then
                Dim rptMagO As New rptMagOtp

                Stampa(rptMagO)
            Else
                Dim rptMagOS As New rptMagOtpSpec

                StampaSpec(rptMagOS)
            End If
        End If

        If vTabelaP = "MagOst" Then
            If DugmeUGridu = True Then
                Dim rptMagOst As New rptMagOst

                Stampa(rptMagOst)
            Else
                Dim rptMagOstS As New rptMagOstSpec

                StampaSpec(rptMagOstS)
            End If
        End If

        If vTabelaP = "MagRezervacije" Then
            If DugmeUGridu = True Then
                Dim rptMagR As New rptMagRez

                Stampa(rptMagR)
            End If
        End If

        If vTabelaP = "MagTre" Then
            If DugmeUGridu = True Then
                Dim rptMagTr As New rptMagTre

                Stampa(rptMagTr)
            Else
            End If
        End If

        If vTabelaP = "RobPopis" Then
            If DugmeUGridu = True Then
                Dim rptRobPopis As New rptRobPopis

                Stampa(rptRobPopis)
            Else
                Dim rptRobPopisPraz As New rptRobPopisPraz

                StampaSpec(rptRobPopisPraz)
            End If
        End If

        If vTabelaP = "RobPopisKon" Then
            If DugmeUGridu = True Then
                Dim rptRobPopisKontrolni As New rptRobPopisKon

                Stampa(rptRobPopisKontrolni)
            Else
            End If
        End If

        If vTabelaP = "RobPredRac" Then
            If DugmeUGridu = True Then
                Dim rptRPR As New rptRobPredRac2

                Stampa(rptRPR)
            Else
                Dim rptRPRs As New rptRobPredRacSpec

                StampaSpec(rptRPRs)
            End If
        End If
    End Sub


    'STAMPA PROMENLJIVIH U REPORT (IZAZVANA IZ DUGMETA ZA STAMPU!!!!!!!!!!!!!!!!!!!!)
    Private Sub Stampa(ByVal report1 As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ' Kept so the FormClosed handler can dispose the last report shown.
        reportG = report1
        Dim dpv As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim parametarPoljaIzvestaja As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues

        dpv = New CrystalDecisions.Shared.ParameterDiscreteValue
        dpv.Value = T3.Text.ToString

        parametarPoljaIzvestaja.Add(dpv)

        ' T3's text is passed as the report parameter "Proba", and the selection formula built in
        ' cmdPrikazi_Click limits the rows.
        report1.SetParameterValue("Proba", parametarPoljaIzvestaja)
        report1.RecordSelectionFormula = strUslov

        ' putD is given as both server and database name, with integrated security off.
        report1.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
        CrystalReportViewer1.DisplayGroupTree = False

        CrystalReportViewer1.ReportSource = report1
        CrystalReportViewer1.Show()
    End Sub

    Private Sub StampaSpec(ByVal report1 As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        reportG = report1

        report1.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
        report1.RecordSelectionFormula = strUslov
        CrystalReportViewer1.DisplayGroupTree = False

        CrystalReportViewer1.ReportSource = report1
        CrystalReportViewer1.Show()
    End Sub

    Private Sub BrisiReport(ByVal report1 As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        report1.Dispose()
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmRobStampaDok_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the most recently displayed report.
        reportG.Dispose()

        CloseMinForma(Me)

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub
End Class
