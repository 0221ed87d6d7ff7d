''' <summary>
''' Lets the user pick a warehouse (T0), an account (T1), a start date split into day, month and
''' year boxes (T2–T4), an end date (T5–T7) and an article code range (T8–T9), then shows a Crystal
''' report filtered by them. Enter runs a per-box check and moves on through SkokS, Escape steps
''' back through NazadS, and F2 on T8 opens a lookup grid. Module-level StojiNaTB and vintIndexTB
''' track the current and last-left box, and the Enter and Leave handlers highlight it.
''' cmdPrikazi_Click rebuilds both dates from the boxes, checks them and builds the record selection
''' formula.
''' </summary>
Public Class frmRobKarticaSif
    ''' <summary>
    ''' DatKal1 and DatKal2 hold dates as month/day/year text, e.g. day 5 and month 3 give "3/5/"
    ''' followed by the year.
    ''' </summary>
    Dim DatKal1 As String
    Dim DatKal2 As String
    Dim gSQL As String
    ''' <summary>
    ''' Defaults are filled only on the first activation, so returning from the frmGridF2 dialog
    ''' does not wipe what the user typed.
    ''' </summary>
    Dim PrviPut As Boolean
    Private Sub frmRobKarticaSif_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' vintIndexTB is the box to refocus when the form is activated; T1_Leave updates it.
        vintIndexTB = Me.T0
        PrviPut = True
    End Sub
    Private Sub frmRobKarticaSif_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        NazivForme = Me
        ' The defaults cover the whole year vlngGODINA, from day 1 month 1 to day 31 month 12.
        If PrviPut = True Then
            Me.T0.Text = vlngSIFRA_RAC
            Me.T1.Text = Konto
            Me.T2.Text = 1
            Me.T3.Text = 1
            Me.T4.Text = vlngGODINA
            Me.T5.Text = 31
            Me.T6.Text = 12
            Me.T7.Text = vlngGODINA

            ' These are overwritten by cmdPrikazi_Click, which always rebuilds both dates from the
            ' boxes.
            DatKal1 = "01/01/" & vlngGODINA
            DatKal2 = "12/31/" & vlngGODINA
            Me.T8.Text = ""
            ' With T8 empty and T9 "ZZZZZ", the code range takes in every article code that sorts
            ' at or below "ZZZZZ".
            Me.T9.Text = "ZZZZZ"
            PrviPut = False


            vintIndexTB.Focus()
            T1_Enter(StojiNaTB, e)
        End If


    End Sub

    ''' <summary>
    ''' One handler serves all ten boxes, and the sender's name picks the branch.
    ''' </summary>
    Private Sub T1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T6.KeyDown, T5.KeyDown, T4.KeyDown, T3.KeyDown, T2.KeyDown, T9.KeyDown, T8.KeyDown, T7.KeyDown, T0.KeyDown, T1.KeyDown
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name
        Select Case e.KeyCode
            ' Key code 13 is Enter.
            Case 13
                Select Case ImePolja
                    Case "T0"

                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            Call SkokS(StojiNaTB)
                        End If
                        T1_Enter(StojiNaTB, e)

                    Case "T1"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            Call SkokS(StojiNaTB)
                        End If
                        T1_Enter(StojiNaTB, e)

                    Case "T2"
                        ' The day must be 1 to 31, or focus stays put; Val of non-numeric text is
                        ' 0, so that fails too.
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Call SkokS(StojiNaTB)
                        T1_Enter(StojiNaTB, e)
                    Case "T3"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Call SkokS(StojiNaTB)
                        T1_Enter(StojiNaTB, e)
                    Case "T4"
                        ' The start date must parse and not be after today, e.g. day 31 with month
                        ' 2 fails IsDate and blocks the jump.
                        DatKal1 = Me.T3.Text & "/" & Me.T2.Text & "/" & Me.T4.Text
                        If Not IsDate(DatKal1) Then Exit Sub
                        If DateValue(DatKal1) > Today Then Exit Sub
                        Call SkokS(StojiNaTB)
                        T1_Enter(StojiNaTB, e)


                    Case "T5"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 31 Then Exit Sub
                        Call SkokS(StojiNaTB)
                        T1_Enter(StojiNaTB, e)
                    Case "T6"
                        If Val(StojiNaTB.Text) < 1 Or Val(StojiNaTB.Text) > 12 Then Exit Sub
                        Call SkokS(StojiNaTB)
                        T1_Enter(StojiNaTB, e)
                    Case "T7"
                        ' The end date is only checked for validity, not against today or the
                        ' start date, and the highlight is not redone here.
                        DatKal2 = Me.T6.Text & "/" & Me.T5.Text & "/" & Me.T7.Text
                        If Not IsDate(DatKal2) Then Exit Sub
                        Call SkokS(StojiNaTB)
                    Case "T8"
                        If StojiNaTB.Text = "" Then
                            Call SkokS(StojiNaTB)
                        Else
                            ' The uppercased code goes to ArtCit through strSifra_cit, and
                            ' strNaziv_cit is then shown in Label11. Changing T8 also fires
                            ' T8_TextChanged, which copies the code into T9.
                            StojiNaTB.Text = UCase(StojiNaTB.Text)
                            strSifra_cit = StojiNaTB.Text
                            Call ArtCit()
                            Me.Label11.Text = strNaziv_cit
                            Call SkokS(StojiNaTB)
                        End If
                        T1_Enter(StojiNaTB, e)
                    Case "T9"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            ' A non-empty upper bound sends focus to the show button instead of
                            ' another box.
                            Me.cmdPrikazi.Focus()
                        End If
                    Case Else
                        Call SkokS(StojiNaTB)
                End Select


            ' Key code 27 is Escape. On T1 it closes the form, and elsewhere it moves back one
            ' box.
            Case 27
                Select Case ImePolja
                    Case "T1"
                        Me.Close()

                    Case Else
                        Call NazadS(StojiNaTB)
                End Select

            Case Keys.F1
                Select Case ImePolja
                    Case "T1" To PosTex

                End Select

            Case Keys.F2
                Select Case ImePolja
                    Case "T8"
                        ' IzabranaSifra is cleared first, so a lookup closed without a choice
                        ' leaves T8 unchanged.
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


    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T6.Enter, T5.Enter, T4.Enter, T3.Enter, T2.Enter, T9.Enter, T8.Enter, T7.Enter, T0.Enter, T1.Enter
        StojiNaTB = sender
        ' The whole text is selected, so typing replaces the old value.
        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow
        StojiNaTB.Focus()
    End Sub
    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T6.Leave, T5.Leave, T4.Leave, T3.Leave, T2.Leave, T9.Leave, T8.Leave, T7.Leave, T0.Leave, T1.Leave
        ' This uses StojiNaTB rather than sender, so it resets whichever box was last recorded as
        ' current.
        StojiNaTB.BackColor = Color.White
        vintIndexTB = StojiNaTB
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click

        ' cslider goes to the report parameter "Strana" and is 1 when CheckBox1 is checked,
        ' otherwise 0.
        Dim cslider As Integer
        DatKal1 = Me.T3.Text & "/" & Me.T2.Text & "/" & Me.T4.Text
        DatKal2 = Me.T6.Text & "/" & Me.T5.Text & "/" & Me.T7.Text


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

        If CheckBox1.Checked Then
            cslider = 1
        Else
            cslider = 0
        End If

        Dim myReport As New rptRobKarticaSif
        Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues()
        Dim crParameterDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue


        crParameterDiscreteValue.Value = cslider
        crParameterValues.Add(crParameterDiscreteValue)
        myReport.SetParameterValue("Strana", crParameterValues)

        ' The first connection's server and database are both set to putD, with integrated
        ' security off.
        myReport.DataSourceConnections.Item(0).SetConnection(putD, putD, False)

        ' Single quotes in text values are doubled so they stay inside the formula's quoted
        ' strings. The dates go in as #month/day/year# literals, and the warehouse goes through
        ' CLng(Val(...)), so non-numeric text becomes 0.
        strUslov = "{RobKartica.Firma}=" & vlngSIFRA_FIRME & " and {RobKartica.Magacin}=" & CLng(Val(Me.T0.Text)) & " and {RobKartica.Konto}='" & Replace(Me.T1.Text, "'", "''") & "' and {RobKartica.SifArtikla}>='" & Replace(Me.T8.Text, "'", "''") & "' and {RobKartica.SifArtikla}<='" & Replace(Me.T9.Text, "'", "''") & "'  and {RobKartica.DatDokumenta} >=#" & DatKal1 & "# And {RobKartica.DatDokumenta} <=#" & DatKal2 & "#"

        myReport.RecordSelectionFormula = strUslov
        ' The previous report is read before it is replaced and disposed only afterwards, so the
        ' viewer never shows a disposed document.
        Dim staraKartica As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        Me.CrystalReportViewer1.ReportSource = myReport
        If staraKartica IsNot Nothing Then
            staraKartica.Dispose()
        End If
        Me.CrystalReportViewer1.DisplayGroupTree = False
    End Sub


    Private Sub T8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T8.TextChanged
        ' Every edit of T8 resets the upper bound to the same code, so a single article is
        ' selected unless T9 is edited after T8.
        Me.T9.Text = Me.T8.Text
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmRobKarticaSif_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' CloseMinForma runs before the form is disposed.
        Call CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' MinMaxForma runs on every resize of the form.
        Call MinMaxForma(Me)
    End Sub
End Class
