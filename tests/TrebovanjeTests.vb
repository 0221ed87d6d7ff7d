''' <summary>Requisitions, pro-forma invoices and stock counts.</summary>
Public Class TrebovanjeTests

    ''' <summary>
    ''' This is shared setup for each test in this class: a logged-in firm 1 with object 100, konto
    ''' 1320, one movement type and document type, customer 10, item A, tariff 1 and a 20 percent
    ''' tax row.
    ''' </summary>
    Private Sub Zaglavlje(ByVal put As String)
        Prijavljen(put)
        Izvrsi(put, "INSERT INTO MatKonto (Sifra, Naziv, IndAnal, DinDev) VALUES ('1320', 'Roba', 0, 0); INSERT INTO MatVp VALUES (1, 'Promena', '6120'); INSERT INTO MatVd VALUES (1, 'Dokument', 1); " &
                    "INSERT INTO MatKomitent (Sifra, Naziv, Mesto, PDV, PIB) VALUES (10, 'Kupac', 'Nis', 'DA', '1'); INSERT INTO MatArtikla VALUES (1, 'A', 'Vijak', 'kom', 1, 1, 0, 0, 0, 0, 0, ''); " &
                    "INSERT INTO MatTb VALUES (1, 'Opsta', 1, 0, 0, 0); INSERT INTO MatPoreza VALUES (1, 'PDV', 20);")
        vIspravkaGrid = False : vstrKORISNIK = "admin"
    End Sub

    Private Sub Datum(ByVal ParamArray polja() As TextBox)
        ' Each date field is confirmed with the value it already shows.
        For Each v In polja
            Upisi(v, v.Text)
        Next
    End Sub

    <Fact>
    Public Sub Requisition_LineLowersTheStock_Prints()
        Dim put = NovaBaza()
        Zaglavlje(put)
        Dim f As New frmMagTre
        f.Show()
        Aktiviraj(f)
        Upisi(f.T1, "100")
        Upisi(f.T2, f.T2.Text)
        Upisi(f.T3, "T-1") : Datum(f.T4, f.T5, f.T6)
        Upisi(f.T7, "1") : Upisi(f.T8, "1") : Upisi(f.T9, f.T9.Text) : Upisi(f.T10, "za servis") : Upisi(f.T11, "") : Upisi(f.T12, "1320")
        Upisi(f.T13, "A") : Upisi(f.T14, "3") : Upisi(f.T15, "10") : Upisi(f.T16, f.T16.Text)
        ' A line of 3 at 10 is worth 30. A requisition books output, so the lot for item A on 1320
        ' is expected to have Izlaz - Ulaz = 3.
        Assert.Equal(30.0, Upit(put, "SELECT VPVrednost FROM MagTre"))
        Assert.Equal(3.0, Upit(put, "SELECT Izlaz - Ulaz FROM MagCene WHERE SifArtikla = 'A' AND Konto = '1320'"))
        Dim izvestaj As String = Nothing
        UDijalogu(Sub(d)
                      CType(d.Controls("cmdPrikazi"), Button).PerformClick()
                      izvestaj = Viewer(d)
                  End Sub)
        f.cmdStampa.PerformClick()
        Assert.Contains("Report: rptMagTre", izvestaj)
        ' Header correction with lines on two accounts books each line on its own account.
        Izvrsi(put, "INSERT INTO MatKonto (Sifra, Naziv, IndAnal, DinDev) VALUES ('1310', 'Materijal', 0, 0); INSERT INTO MatArtikla VALUES (1, 'B', 'Matica', 'kom', 1, 1, 0, 0, 0, 0, 0, '');")
        ' A second line is added on konto 1310 for item B, quantity 2. T12 is changed before the
        ' item so that this line takes the other account.
        Upisi(f.T12, "1310") : Upisi(f.T13, "B") : Upisi(f.T14, "2") : Upisi(f.T15, "10") : Upisi(f.T16, f.T16.Text)
        ' F6 selects a line before the header correction. The note is rewritten on both rows,
        ' stored with the trailing space the expected string shows. Each MagCene row keeps its own
        ' konto and quantity, 1320 A 3 and 1310 B 2, rather than both moving to one account.
        Pritisni(f.T13, Keys.F6)
        f.T10.Text = "ispravljeno"
        f.cmdIspravkaZaglavlja.PerformClick()
        Assert.Equal("ispravljeno ,ispravljeno ", Upit(put, "SELECT group_concat(Napomena) FROM MagTre"))
        Assert.Equal("1320 A 3,1310 B 2", Upit(put, "SELECT group_concat(Konto || ' ' || SifArtikla || ' ' || CAST(Izlaz - Ulaz AS INTEGER)) FROM MagCene"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ProForma_LineTaxesDiscountAndTotal_DueDate()
        Dim put = NovaBaza()
        Zaglavlje(put)
        Dim f As New frmRobPredRac
        f.Show()
        Aktiviraj(f)
        Upisi(f.T1, "100")
        ' T2 is confirmed with its proposed number, and T18 sets the payment term to 30 days.
        Upisi(f.T2, f.T2.Text)
        Upisi(f.T3, "P-1") : Datum(f.T4, f.T5, f.T6)
        Upisi(f.T7, "1") : Upisi(f.T8, "1") : Upisi(f.T9, f.T9.Text) : Upisi(f.T10, "10") : Upisi(f.T11, "")
        Datum(f.T12, f.T13, f.T14)
        Upisi(f.T15, "10") : Upisi(f.T16, "") : Upisi(f.T17, "virman") : Upisi(f.T18, "30") : Upisi(f.T19, "0") : Upisi(f.T20, "1320")
        ' The line is entered as 4 pieces at 2.50 with a 10 percent discount.
        Upisi(f.T21, "A") : Upisi(f.T23, "4") : Upisi(f.T24, "2.50") : Upisi(f.T25, "10") : Upisi(f.T26, "0") : Upisi(f.T27, "0")
        ' Worked figures: 4 × 2.50 = 10. The 10 percent discount is 1. The 20 percent tax on 10 −
        ' 1 = 9 is 1.8. The gross total is 9 + 1.8 = 10.8, and the due date is today plus the 30
        ' days from T18.
        Assert.Equal(10.0, Upit(put, "SELECT VPVrednost FROM RobPredRac"))
        Assert.Equal(1.0, Upit(put, "SELECT RabatIznos FROM RobPredRac"))
        Assert.Equal(1.8, Upit(put, "SELECT Por1Iznos FROM RobPredRac"))
        Assert.Equal(10.8, Upit(put, "SELECT BrutoVrednost FROM RobPredRac"))
        Assert.Equal(Today.AddDays(30), Upit(put, "SELECT DatumValute FROM RobPredRac"))
        f.Close()
    End Sub

    <Fact>
    Public Sub StockCount_SurplusAndShortageAgainstBookStock()
        Dim put = NovaBaza()
        Zaglavlje(put)
        ' Book stock is set directly in MagStanje: A at 10 in and 0 out with price 5, B at 10 in
        ' and 2 out, so 8, with price 7.
        Izvrsi(put, "INSERT INTO MatArtikla VALUES (1, 'B', 'Matica', 'kom', 1, 1, 0, 0, 0, 0, 0, ''); " &
                    "INSERT INTO MagStanje (Firma, Magacin, Konto, SifArtikla, Ulaz, Izlaz, Cena) VALUES (1, 100, '1320', 'A', 10, 0, 5); " &
                    "INSERT INTO MagStanje (Firma, Magacin, Konto, SifArtikla, Ulaz, Izlaz, Cena) VALUES (1, 100, '1320', 'B', 10, 2, 7);")
        Dim f = Popis()
        ' The counted quantities are A 12 and B 5, each line confirmed with T13's proposed text.
        For Each stavka In {({"A", "12"}), ({"B", "5"})}
            Upisi(f.T11, stavka(0)) : Upisi(f.T12, stavka(1)) : Upisi(f.T13, f.T13.Text)
        Next
        Dim t As New DataTable
        CitajTabelu(t, "SELECT SifArtikla, Ulaz, Izlaz, Dug, Pot, Cena FROM RobPopis ORDER BY RB", " ")
        ' The expected rows hold the counted quantity in Ulaz, the book stock in Izlaz and the
        ' price in Cena. For A, 12 against 10 gives a surplus of 2 in Dug. For B, 5 against 8
        ' gives a shortage of 3 in Pot.
        Assert.Equal({"A", "12", "10", "2", "0", "5"}, t.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v)).ToArray)
        Assert.Equal({"B", "5", "8", "0", "3", "7"}, t.Rows(1).ItemArray.Select(Function(v) Convert.ToString(v)).ToArray)
        ' A VP object's line keeps its value, counted quantity times price.
        Assert.Equal(60.0, Upit(put, "SELECT BrutoVrednost FROM RobPopis WHERE SifArtikla = 'A'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub StockCount_AfterProcessing_TakesTheBookStockOfAReceiptOnlyLot()
        Dim put = NovaBaza()
        Zaglavlje(put)
        ' A receipt row is inserted directly with no MagCene or MagStanje row, so the count can
        ' only see book stock after processing runs.
        Izvrsi(put, "INSERT INTO MagPri (Firma, Magacin, BrojDokumenta, RB, DatDokumenta, Konto, Vd, Nalog, Vp, SifKomitenta, BrojDokDrugi, Sifarnik, SifArtikla, RegalnoMesto, GODINA, BROJNABAVKE, NazivTabele, DatumS, Kolicina, VpCena, VpVrednost) " &
                    "VALUES (1, 100, 1, 1, '2026-01-05 00:00:00', '1320', 1, 0, 1, 10, '', 1, 'A', 'R1', 26, 1, 'MagPri', '2026-01-05 00:00:00', 10, 5, 50);")
        Dim o As New frmMagObrada
        o.Show()
        ' The processing screen is filled with the values the test gives and run before the count.
        o.T1.Text = "15" : o.T2.Text = "1" : o.T3.Text = "26"
        o.cmdObradi.PerformClick()
        o.Close()
        Dim f = Popis()
        Upisi(f.T11, "A") : Upisi(f.T12, "12") : Upisi(f.T13, f.T13.Text)
        ' After processing, the receipt's 10 is expected as the book stock in Izlaz. The count of
        ' 12 then gives a surplus of 12 − 10 = 2 in Dug.
        Assert.Equal(10.0, Upit(put, "SELECT Izlaz FROM RobPopis"))
        Assert.Equal(2.0, Upit(put, "SELECT Dug FROM RobPopis"))
        f.Close()
    End Sub

    ''' <summary>The stock count screen with its header entered, on konto 1320.</summary>
    Private Function Popis() As frmRobPopis
        Dim f As New frmRobPopis
        f.Show()
        Aktiviraj(f)
        Upisi(f.T1, "100")
        Upisi(f.T2, f.T2.Text)
        ' T3 is left empty and T10 chooses konto 1320, the account of the stock rows the tests
        ' seed.
        Upisi(f.T3, "") : Datum(f.T4, f.T5, f.T6)
        Upisi(f.T7, "1") : Upisi(f.T8, "1") : Upisi(f.T9, f.T9.Text) : Upisi(f.T10, "1320")
        Return f
    End Function
End Class
