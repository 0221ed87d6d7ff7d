' Prints a warehouse stock card as a Crystal report, filtered by warehouse, account, a date range
' and an article code range. Each text box validates its entry when Enter is pressed before focus
' moves on, and F2 on the first article code opens a lookup grid. The Show button rebuilds both
' dates from the day, month and year boxes and checks them. It then passes one of two report
' classes to Stampa, which sets the parameter, selection formula and connection and shows the
' report in the viewer.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared 'ISKLJUCITI MODUL U PROJECT-u

Public Class frmMagKartica
    ''' <summary>
    ''' DatKal1 and DatKal2 hold the range start and end as month/day/year strings, so they can go
    ''' straight into the report formula's date literals.
    ''' </summary>
    Private DatKal1, DatKal2, gSQL As String
    Private PrviPut As Boolean

    Private Sub frmRobKarticaSif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vintIndexTB = Me.T0
        PrviPut = True
    End Sub

    ''' <summary>
    ''' Activated fires every time the form regains focus, so PrviPut makes the defaults load only
    ''' once and later activations keep the user's edits.
    ''' </summary>
    Private Sub frmRobKarticaSif_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        NazivForme = Me
        If PrviPut Then
            T0.Text = vlngSIFRA_RAC
            T1.Text = Konto
            T2.Text = 1
            T3.Text = 1
            T4.Text = vlngGODINA
            T5.Text = 31
            T6.Text = 12
            T7.Text = vlngGODINA
            ' The defaults cover the whole year: 1 January to 31 December of vlngGODINA.
            DatKal1 = "01/01/" & vlngGODINA
            DatKal2 = "12/31/" & vlngGODINA
            ' T8 is cleared before T9 gets its value because changing T8 copies its text into T9.
            ' "ZZZZZ" then serves as the open upper bound of the article code range.
            T8.Text = ""
            T9.Text = "ZZZZZ"

            PrviPut = False
            vintIndexTB.Focus()
            T1_Enter(StojiNaTB, e)
        End If
    End Sub


    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown, T5.KeyDown, T6.KeyDown, T7.KeyDown, T8.KeyDown, T9.KeyDown, T0.KeyDown
        ' StojiNaTB and ImePolja are shared with the other handlers, so each key press first
        ' records which box is current.
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name

        Select Case e.KeyCode
            Case Is = Keys.Enter
                Select Case ImePolja
                    Case "T0"
                        If StojiNaTB.Text = "" Then StojiNaTB.Focus() Else SkokS(StojiNaTB)
                    Case "T1"
                        If StojiNaTB.Text = "" Then StojiNaTB.Focus() Else SkokS(StojiNaTB)
                    Case "T2"
                        ' Val turns non-numeric text into 0, so empty or invalid day input fails
                        ' the 1 to 31 check and focus stays put.
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        SkokS(StojiNaTB)
                    Case "T3"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        SkokS(StojiNaTB)
                    Case "T4"
                        ' The start date is built month first, e.g. day 5 and month 3 give "3/5/"
                        ' followed by the year. It must be a valid date and not later than today
                        ' before focus moves on. The end date gets no such today check.
                        DatKal1 = T3.Text + "/" + T2.Text + "/" + T4.Text
                        If Not IsDate(DatKal1) Then Exit Sub
                        If DateValue(DatKal1) > (Today()) Then Exit Sub
                        SkokS(StojiNaTB)
                    Case "T5"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        SkokS(StojiNaTB)
                    Case "T6"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        SkokS(StojiNaTB)
                    Case "T7"
                        DatKal2 = T6.Text + "/" + T5.Text + "/" + T7.Text
                        If Not IsDate(DatKal2) Then Exit Sub
                        SkokS(StojiNaTB)
                    Case "T8"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            ' Article codes are upper-cased before lookup. ArtCit reads
                            ' strSifra_cit, and the name it leaves in strNaziv_cit is shown in
                            ' Label11.
                            StojiNaTB.Text = UCase(StojiNaTB.Text)
                            strSifra_cit = StojiNaTB.Text
                            ArtCit()
                            Label11.Text = strNaziv_cit
                            SkokS(StojiNaTB)
                        End If
                    Case "T9"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            cmdPrikazi.Focus()
                        End If
                    Case Else
                        SkokS(StojiNaTB)
                End Select
            Case Is = Keys.Escape
                Select Case ImePolja
                    Case "T1"
                        Me.Close()
                    Case Else
                        Nazad(StojiNaTB)
                End Select
            Case Is = Keys.F1
                Select Case ImePolja
                    Case "T1" To PosTex
                End Select
            Case Is = Keys.F2
                Select Case ImePolja
                    Case "T8"
                        ' IzabranaSifra is cleared before the grid opens, so closing the grid
                        ' without a choice leaves the box unchanged.
                        IzabranaSifra = ""
                        strRedosled = "Naziv"

                        FirmaDod = vlngSifarnik
                        strSQL = "SELECT Sifra, Naziv, Jm FROM MatArtikla"
                        frmGridF2.ShowDialog()
                        If Len(IzabranaSifra) > 0 Then
                            StojiNaTB.Text = IzabranaSifra
                        End If
                        T1_Enter(StojiNaTB, e)
                End Select
        End Select
    End Sub

    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Enter, T2.Enter, T3.Enter, T4.Enter, T5.Enter, T6.Enter, T7.Enter, T8.Enter, T9.Enter, T0.Enter
        StojiNaTB = sender
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.Focus()

    End Sub

    ''' <summary>
    ''' Remembering the last box left lets vintIndexTB return focus to it, the same way Load seeds
    ''' it with T0 for the first activation.
    ''' </summary>
    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1.Leave, T2.Leave, T3.Leave, T4.Leave, T5.Leave, T6.Leave, T7.Leave, T8.Leave, T9.Leave, T0.Leave
        StojiNaTB.BackColor = Color.White
        vintIndexTB = StojiNaTB
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        ' The dates are rebuilt here because the user may click Show without pressing Enter
        ' through the year boxes. An invalid range is marked in red, focus goes to its day box,
        ' and nothing is printed.
        DatKal1 = T3.Text + "/" + T2.Text + "/" + T4.Text
        DatKal2 = T6.Text + "/" + T5.Text + "/" + T7.Text
        If Not IsDate(DatKal1) Then
            T2.ForeColor = Color.Red
            T3.ForeColor = Color.Red
            T4.ForeColor = Color.Red
            T2.Focus()
            Exit Sub
        Else
            T2.ForeColor = Color.Black
            T3.ForeColor = Color.Black
            T4.ForeColor = Color.Black
        End If
        If Not IsDate(DatKal2) Then
            T5.ForeColor = Color.Red
            T6.ForeColor = Color.Red
            T7.ForeColor = Color.Red
            T5.Focus()
            Exit Sub
        Else
            T5.ForeColor = Color.Black
            T6.ForeColor = Color.Black
            T7.ForeColor = Color.Black
        End If
        ' TipKL decides which of the two report layouts is used.
        If TipKL = 1 Then
            Dim mReport As New rptMagKartica
            Stampa(mReport)
        Else
            Dim mReport As New rptMagKarticaRegal
            Stampa(mReport)
        End If
    End Sub
    Private Sub Stampa(ByVal report1 As ReportDocument)
        ' reportG holds the report currently shown. It is disposed only when a different report
        ' replaces it, so passing the same object again does not dispose the one now in use.
        If reportG IsNot Nothing AndAlso reportG IsNot report1 Then reportG.Dispose()
        reportG = report1

        Dim params As New ParameterValues
        Dim param As New ParameterDiscreteValue
        Dim pBroj As Integer
        ' The checked box sends 1 and the unchecked box sends 0 as the report's "Strana"
        ' parameter.
        If CheckBox1.Checked Then pBroj = 1 Else pBroj = 0

        param.Value = pBroj
        params.Add(param)
        report1.SetParameterValue("Strana", params)
        ' Single quotes in the text values are doubled so they cannot end the string literals, and
        ' the warehouse goes through Val and CLng so it is inserted as a number. The dates sit
        ' between # signs as date literals, with both ends of the range inclusive.
        strUslov = "{MagKartica.Firma}=" & vlngSIFRA_FIRME & " and {MagKartica.Magacin}=" & CLng(Val(T0.Text)) & " and {MagKartica.Konto}='" & Replace(T1.Text, "'", "''") & "' and {MagKartica.SifArtikla}>='" & Replace(T8.Text, "'", "''") & "' and {MagKartica.SifArtikla}<='" & Replace(T9.Text, "'", "''") & "' " & " and {MagKartica.DatDokumenta} >=#" & DatKal1 & "# And {MagKartica.DatDokumenta} <=#" & DatKal2 & "#"

        report1.RecordSelectionFormula = strUslov

        report1.DataSourceConnections.Item(0).SetConnection(putD, putD, False)
        CrystalReportViewer1.DisplayGroupTree = False
        CrystalReportViewer1.ReportSource = report1
        ' Only the second layout is shown at 95 percent zoom.
        If TipKL = 2 Then CrystalReportViewer1.Zoom(95) '--Zoom pri prikazu--

        Me.CrystalReportViewer1.Show()
    End Sub

    Private Sub T8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T8.TextChanged
        ' Typing a start article code makes the end code equal to it, so a single article is
        ' selected unless T9 is changed afterwards.
        Me.T9.Text = Me.T8.Text
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmRobKarticaSif_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MinMaxForma(Me)
    End Sub


End Class
