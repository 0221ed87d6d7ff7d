''' <summary>
''' Builds a Crystal Reports record selection formula from the T1 text and a numeric code in T2,
''' passes a page-break flag, and shows the report in the embedded viewer. cmdPrikazi_Click sets
''' NovaStrana and strUslov, then Stampa applies both to the report and stores it in the shared
''' reportG. Enter moves focus from T1 to T2 and then to cmdPrikazi, and F2 on T2 opens a lookup
''' grid whose chosen code fills T2 and lb3.
''' </summary>
Public Class frmFAKartica

    ''' <summary>
    ''' Set to 1 when CheckBox1 is checked and 0 otherwise; Stampa sends it as the "Strana"
    ''' parameter, so it must be set before Stampa runs.
    ''' </summary>
    Dim NovaStrana As Integer
    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click

        If CheckBox1.Checked = True Then
            NovaStrana = 1
        Else : NovaStrana = 0
        End If

        ' Only TipK = 1 builds a report; any other value leaves the viewer as it was.
        If TipK = 1 Then

            Dim report As New rptFaKarticaAnal

            If RadioButton1.Checked = True Then
                ' An empty T1 drops the Konto condition and matches SifAnal exactly. Quotes are
                ' doubled so a value like O'K stays inside the string literal, and non-numeric T2
                ' text becomes 0 through Val.
                If Len(T1.Text) <> 0 Then
                    strUslov = "{GkKarticaAnal.Firma}=" & vlngSIFRA_FIRME & " and {GkKarticaAnal.Konto}=  '" & Replace(T1.Text, "'", "''") & "'  and {GkKarticaAnal.SifAnal}=" & CLng(Val(T2.Text)) & ""
                Else : strUslov = "{GkKarticaAnal.Firma}=" & vlngSIFRA_FIRME & "  and {GkKarticaAnal.SifAnal}=" & CLng(Val(T2.Text)) & ""
                End If
                Stampa(report)
            Else
                ' Here Konto is always part of the formula and SifAnal uses >=, so a T2 of 5
                ' selects codes 5 and above.
                strUslov = "{GkKarticaAnal.Firma}=" & vlngSIFRA_FIRME & " and {GkKarticaAnal.Konto}= '" & Replace(T1.Text, "'", "''") & "' and {GkKarticaAnal.SifAnal}>=" & CLng(Val(T2.Text)) & ""

                Stampa(report)
            End If

        End If

    End Sub
    Private Sub Stampa(ByVal report1 As CrystalDecisions.CrystalReports.Engine.ReportDocument)

        ' The previous report is released only when it is a different object, and the FormClosed
        ' handler disposes the last one.
        If reportG IsNot Nothing AndAlso reportG IsNot report1 Then reportG.Dispose()
        reportG = report1
        Dim prevalue As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues
        Dim discrete As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        discrete.Value = NovaStrana
        prevalue.Add(discrete)

        report1.SetParameterValue("Strana", prevalue)

        report1.RecordSelectionFormula = strUslov
        ' The first data source gets putD as both server and database, with integrated security
        ' off.
        report1.DataSourceConnections.Item(0).SetConnection(putD, putD, False)

        CrystalReportViewer1.DisplayGroupTree = False
        CrystalReportViewer1.ReportSource = report1
        CrystalReportViewer1.Show()
    End Sub

    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T2.KeyDown, T1.KeyDown

        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            Case Keys.F2
                vintIndexTB = StojiNaTB
                TRAZI(e)
            Case Keys.Enter
                Select Case ImePolja
                    Case "T1"
                        T2.Focus()
                    Case "T2"
                        ' strSifra_cit is set before KomitentCit runs, and strNaziv_cit is read
                        ' after it.
                        strSifra_cit = StojiNaTB.Text
                        KomitentCit()
                        lb3.Text = strNaziv_cit
                        cmdPrikazi.Focus()

                End Select
        End Select
    End Sub
    Private Sub TRAZI(ByVal e As System.EventArgs)
        Select Case ImePolja
            Case "T2"
                IzabranaSifra = ""
                strRedosled = "Naziv" 'redosled upita

                FirmaDod = ""
                'definise se sql upit
                strSQL = "SELECT Sifra, Naziv, Mesto FROM MatKomitent"

                ' These globals are set before the modal grid opens. If IzabranaSifra is still
                ' empty afterwards, Val gives 0 and T2 shows 0.
                frmGridF2.ShowDialog()
                T2.Text = CInt(Val(IzabranaSifra))
                strSifra_cit = StojiNaTB.Text
                KomitentCit()
                lb3.Text = strNaziv_cit
                T2.Focus()

        End Select
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmFAKartica_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        reportG.Dispose()
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub
End Class
