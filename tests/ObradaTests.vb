''' <summary>Stock processing and the stock and card reports.</summary>
Public Class ObradaTests

    Private Function Otvori(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        Aktiviraj(f)
        Return f
    End Function

    ''' <summary>
    ''' Template for one line of a movement table. {0} is the table, which is also written to
    ''' NazivTabele. {1} and {5} are that table's own quantity and value columns and their values.
    ''' {2} is the document number, {3} the date used for both DatDokumenta and DatumS, and {4} the
    ''' lot in BROJNABAVKE. Every other field is fixed: firm 1, object 100, konto 1320, article A,
    ''' place R1, year 26 and partner 10.
    ''' </summary>
    Private Const Kolone = "INSERT INTO {0} (Firma, Magacin, BrojDokumenta, RB, DatDokumenta, Konto, Vd, Nalog, Vp, SifKomitenta, BrojDokDrugi, Sifarnik, SifArtikla, RegalnoMesto, GODINA, BROJNABAVKE, NazivTabele, DatumS, {1}) VALUES (1, 100, {2}, 1, '{3} 00:00:00', '1320', 1, 0, 1, 10, '', 1, 'A', 'R1', 26, {4}, '{0}', '{3} 00:00:00', {5});"

    <Fact>
    Public Sub Processing_SumsInAndOutPerLot_LeavesOutLaterDocuments_TakesTheLastPrice()
        Dim put = NovaBaza()
        Prijavljen(put)
        ' Lot 1 gets 10 in on the 5th, 3 out on the 10th, 1 in and 2 out on the 12th at price 7,
        ' and 7 out on the 20th. Lot 2 gets 4 in on the 8th at price 6.
        Izvrsi(put, String.Format(Kolone, "MagPri", "Kolicina, VpCena, VpVrednost", 1, "2026-01-05", 1, "10, 5, 50") &
                    String.Format(Kolone, "MagPri", "Kolicina, VpCena, VpVrednost", 2, "2026-01-08", 2, "4, 6, 24") &
                    String.Format(Kolone, "MagOtp", "Kolicina, Cena, VPVrednost", 1, "2026-01-10", 1, "3, 5, 15") &
                    String.Format(Kolone, "MagOst", "Ulaz, Izlaz, Cena, Dug, Pot", 1, "2026-01-12", 1, "1, 2, 7, 5, 10") &
                    String.Format(Kolone, "MagOtp", "Kolicina, Cena, VPVrednost", 2, "2026-01-20", 1, "7, 5, 35"))
        Dim f = Otvori(Of frmMagObrada)()
        ' These values are expected to give the cutoff 2026-01-15 that is checked on Do, which
        ' leaves out the 7 pieces of the 20th.
        f.T1.Text = "15" : f.T2.Text = "1" : f.T3.Text = "26"
        f.cmdObradi.PerformClick()
        Dim stanje As New DataTable
        CitajTabelu(stanje, "SELECT * FROM MagStanje ORDER BY BROJNABAVKE", " ")
        Assert.Equal(2, stanje.Rows.Count)
        ' Lot 1: in 10 + 1 = 11, out 3 + 2 = 5, debit 50 + 5 = 55, credit 15 + 10 = 25.
        Assert.Equal(11.0, stanje.Rows(0)("Ulaz"))
        Assert.Equal(5.0, stanje.Rows(0)("Izlaz"))
        Assert.Equal(55.0, stanje.Rows(0)("Dug"))
        Assert.Equal(25.0, stanje.Rows(0)("Pot"))
        Assert.Equal(4.0, stanje.Rows(1)("Ulaz"))
        ' Both lots get price 7, the price of the last document before the cutoff, even though lot
        ' 2 came in at 6.
        Assert.Equal(7.0, stanje.Rows(0)("Cena"))
        Assert.Equal(7.0, stanje.Rows(1)("Cena"))
        Assert.Equal(New Date(2026, 1, 15), stanje.Rows(0)("Do"))
        ' Four card rows are expected, one for each document up to the cutoff.
        Assert.Equal(4L, Upit(put, "SELECT COUNT(*) FROM MagKartica"))
        f.Close()
    End Sub

    <Fact>
    Public Sub StockStatus_ForTheObjectAndKonto_ByNameWithoutZeros()
        Prijavljen(NovaBaza())
        Dim f = Otvori(Of frmMagStanjeSif)()
        f.RadioButton4.Checked = True
        f.RadioButton2.Checked = True
        f.cmdPrikazi.PerformClick()
        Assert.Contains("Report: rptMagStanje", Viewer(f))
        ' Nothing is typed on the form, yet the filter is expected to name firm 1, object 100 and
        ' konto 1320.
        Assert.Contains("{MagStanje.Firma}=1 and {MagStanje.Magacin}= 100  and {MagStanje.Konto}= '1320'", Viewer(f))
        ' The two checked radio buttons are expected to arrive as the Proba and Proba1 parameters.
        Assert.Contains("Parameter Proba = Naziv", Viewer(f))
        Assert.Contains("Parameter Proba1 = BezNule", Viewer(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub StockList_BothLayouts()
        Prijavljen(NovaBaza())
        TipKL = 1
        Dim f = Otvori(Of frmMagLagerL)()
        ' T1 starts filled with konto 1320 before anything is typed.
        Assert.Equal("1320", f.T1.Text)
        f.cmdPrikazi.PerformClick()
        Assert.Contains("Report: rptMagLagerL2", Viewer(f))
        Assert.Contains("Parameter Proba = SifArtikla", Viewer(f))
        f.Close()
        TipKL = 2
        f = Otvori(Of frmMagLagerL)()
        f.cmdPrikazi.PerformClick()
        ' vbCrLf ends the report name, so rptMagLagerL2 cannot satisfy this check.
        Assert.Contains("Report: rptMagLagerL" & vbCrLf, Viewer(f))
        Assert.Contains("{MagCene.Konto}= '1320'", Viewer(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub StockCard_BothLayouts_AWrongDateIsRefused()
        Prijavljen(NovaBaza())
        TipKL = 1
        Dim f = Otvori(Of frmMagKartica)()
        f.T3.Text = "13"
        f.cmdPrikazi.PerformClick()
        ' T3 at 13 is refused: no report is produced and T3 turns red.
        Assert.Equal("", Viewer(f))
        Assert.Equal(Drawing.Color.Red, f.T3.ForeColor)
        f.T3.Text = "1"
        f.cmdPrikazi.PerformClick()
        Assert.Contains("Report: rptMagKartica", Viewer(f))
        ' The card starts on 1 January of vlngGODINA.
        Assert.Contains("{MagKartica.DatDokumenta} >=#1/1/" & vlngGODINA & "#", Viewer(f))
        f.Close()
        TipKL = 2
        f = Otvori(Of frmMagKartica)()
        f.cmdPrikazi.PerformClick()
        ' With TipKL 2 the card uses the rptMagKarticaRegal layout instead.
        Assert.Contains("Report: rptMagKarticaRegal", Viewer(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub GoodsCard_ForArticlesAndDates()
        Prijavljen(NovaBaza())
        Dim f = Otvori(Of frmRobKarticaSif)()
        f.T8.Text = "A" : f.T9.Text = "B"
        f.cmdPrikazi.PerformClick()
        Assert.Contains("Report: rptRobKarticaSif", Viewer(f))
        Assert.Contains("{RobKartica.SifArtikla}>='A' and {RobKartica.SifArtikla}<='B'", Viewer(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub PartnerCard_OneOrAllPartners()
        Prijavljen(NovaBaza())
        TipK = 1
        Dim f = Otvori(Of frmFAKartica)()
        f.T1.Text = "2020" : f.T2.Text = "10"
        f.RadioButton1.Checked = True
        f.cmdPrikazi.PerformClick()
        Assert.Contains("Report: rptFaKarticaAnal", Viewer(f))
        ' With RadioButton1 checked, the 10 typed in T2 is expected in the SifAnal filter.
        Assert.Contains("{GkKarticaAnal.SifAnal}=10", Viewer(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub AccountCard_ListsRowsWithTotalsAndBalance()
        Dim put = NovaBaza()
        Prijavljen(put)
        ' Konto 2020 has a debit of 1500 and a credit of 400. The 2040 row must not be listed.
        Izvrsi(put, "INSERT INTO GkKartica VALUES (1, '2020', '', 1, 1, '2026-01-05 00:00:00', 'Racun', 1500, 0); INSERT INTO GkKartica VALUES (1, '2020', '', 2, 2, '2026-01-06 00:00:00', 'Uplata', 0, 400); INSERT INTO GkKartica VALUES (1, '2040', '', 2, 3, '2026-01-06 00:00:00', 'Drugo', 0, 9);")
        ' These shared globals are cleared so the form opens with no konto, PK or analytic code
        ' preset.
        KontoKartica = "" : PKKartica = "" : SifraAnalitike = 0
        Dim f = Otvori(Of frmGridKartica)()
        f.T1.Text = "2020"
        f.Button1.PerformClick()
        Assert.Equal(2, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        ' Totals are compared in the '#,##0.00' format under the current culture. The balance is
        ' 1500 - 400 = 1100.
        Assert.Equal(Format(1500, "#,##0.00"), f.TDug.Text)
        Assert.Equal(Format(1100, "#,##0.00"), f.TSal.Text)
        f.Close()
    End Sub
End Class
