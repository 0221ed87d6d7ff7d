''' <summary>Dispatch notes: lines taken out of the chosen lot, corrected, deleted, printed.</summary>
Public Class OtpremnicaTests

    ''' <summary>
    ''' Reads one column of the seeded lot 5 of article A, which starts at in 10, out 0, debit 100,
    ''' credit 0 and price 12.
    ''' </summary>
    Private Function Lot(ByVal put As String, ByVal kolona As String) As Object
        Return Upit(put, "SELECT " & kolona & " FROM MagCene WHERE Firma = 1 AND Magacin = 100 AND Konto = '1320' AND RegalnoMesto = 'R1' AND GODINA = 26 AND BROJNABAVKE = 5 AND SifArtikla = 'A'")
    End Function

    ''' <summary>Opens the dispatch screen as the document list does, with its master data and one lot of article A.</summary>
    Private Function NovaOtpremnica(ByVal put As String) As frmMagOtp
        Prijavljen(put)
        ' Seeds master data for konto 1320, change kind 1, document kind 2, partner 10 with driver
        ' 1, and article A with its lot. The lot's CenaVeliko of 12 is the price later offered on
        ' the line.
        Izvrsi(put, "INSERT INTO MatKonto (Sifra, Naziv, IndAnal, DinDev) VALUES ('1320', 'Roba', 0, 0); INSERT INTO MatVp VALUES (1, 'Prodaja', '6120'); INSERT INTO MatVd VALUES (2, 'Otpremnica', 1); " &
                    "INSERT INTO MatKomitent (Sifra, Naziv, Mesto, PDV, PIB) VALUES (10, 'Kupac', 'Nis', 'DA', '1'); INSERT INTO MatVozaca VALUES (1, 10, 1, 'Petrovic', 'LK1', 'NI-1'); " &
                    "INSERT INTO MatArtikla VALUES (1, 'A', 'Vijak', 'kom', 1, 1, 0, 0, 0, 0, 0, ''); " &
                    "INSERT INTO MagCene (Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla, DatVeliko, CenaVeliko, MarzaVeliko, Ztv, Ulaz, Izlaz, Dug, Pot, NabCena, Bpos, Imar, Omar, MarzaIznos) VALUES (1, 100, '1320', 'R1', 26, 5, 'A', '2026-01-02 00:00:00', 12, 0, 0, 10, 0, 100, 0, 10, 0, 0, 0, 0);")
        ' These globals are set before the form is created: grid correction off, MagOtp as the
        ' table and admin as the user.
        vIspravkaGrid = False : vTabelaP = "MagOtp" : vstrKORISNIK = "admin"
        Dim f As New frmMagOtp
        ' NazivForme is given this form's name before the form is shown.
        NazivForme.Name = f.Name
        f.Show()
        Aktiviraj(f)
        Upisi(f.T1, "100")
        ' Entering object 100 is expected to fill T2 with document number 1.
        Assert.Equal("1", f.T2.Text)
        Upisi(f.T2, "1")
        Upisi(f.T3, "R-7")
        For Each v In {f.T4, f.T5, f.T6}
            Upisi(v, v.Text)
        Next
        Upisi(f.T7, "1") : Upisi(f.T8, "2") : Upisi(f.T9, f.T9.Text) : Upisi(f.T10, "10") : Upisi(f.T11, "OT-7")
        For Each v In {f.T12, f.T13, f.T14}
            Upisi(v, v.Text)
        Next
        Upisi(f.T15, "10") : Upisi(f.T16, "napomena") : Upisi(f.T17, "virman") : Upisi(f.T18, "15")
        Upisi(f.T19, "1")
        ' Driver 1 of partner 10 is shown as name, id and plate.
        Assert.Equal("Petrovic LK1 NI-1", f.lblVozac.Text)
        Upisi(f.T20, "1320")
        Return f
    End Function

    <Fact>
    Public Sub Drivers_F8OnTheDriverOpensThemForTheNotesCustomer()
        Dim put = NovaBaza()
        Dim f = NovaOtpremnica(put)
        ' SifraKupac is set to 11, yet the driver dialog is expected to open with 10, the note's
        ' partner.
        SifraKupac = 11
        Dim kupac As String = Nothing
        UDijalogu(Sub(d) kupac = CType(d, frmMatVozaca).T1.Text)
        Pritisni(f.T19, Keys.F8)
        Assert.Equal("10", kupac)
        f.Close()
    End Sub

    ''' <summary>F1 on the article lists its lots; the lot is chosen with a double-click.</summary>
    Private Sub IzaberiLot(ByVal f As frmMagOtp)
        f.T24.Text = "A"
        UDijalogu(Sub(d)
                      Dim grid = CType(d.Controls.Find("DataGridView1", True)(0), DataGridView)
                      ' OnCellDoubleClick is protected; the double-click on row 0 chooses the
                      ' first listed lot.
                      GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(0, 0)})
                  End Sub)
        Pritisni(f.T24, Keys.F1)
        Aktiviraj(f)
    End Sub

    <Fact>
    Public Sub DispatchNote_LineTakesItsQuantityOutOfTheChosenLot_CorrectAndDeleteReverseIt_Prints()
        Dim put = NovaBaza()
        Dim f = NovaOtpremnica(put)
        IzaberiLot(f)
        ' The chosen lot fills in year 26, lot 5 and place R1.
        Assert.Equal({"26", "5", "R1"}, {f.T21.Text, f.T22.Text, f.T23.Text})
        Upisi(f.T24, "A")
        ' The price offered is the lot's 12.
        Assert.Equal("12.00", f.T27.Text)
        Upisi(f.T26, "3")
        Upisi(f.T27, "12.00")
        Upisi(f.T28, f.T28.Text)
        ' 3 pieces at 12 give a value of 36, and the line takes partner 10 from the header.
        Assert.Equal(36.0, Upit(put, "SELECT VPVrednost FROM MagOtp WHERE BrojDokumenta = 1 AND RB = 1"))
        Assert.Equal(10L, Upit(put, "SELECT SifKomitenta FROM MagOtp"))
        ' The lot's out grows by 3 and its credit by 36.
        Assert.Equal(3.0, Lot(put, "Izlaz"))
        Assert.Equal(36.0, Lot(put, "Pot"))

        ' F6: correct the line to 5 pieces; the old 3 go back into the lot first.
        Pritisni(f.T24, Keys.F6)
        Upisi(f.T24, "A")
        Upisi(f.T26, "5")
        Upisi(f.T27, f.T27.Text)
        Upisi(f.T28, f.T28.Text)
        ' The lot shows 5 out rather than 3 + 5 = 8, and a credit of 5 × 12 = 60.
        Assert.Equal(5.0, Lot(put, "Izlaz"))
        Assert.Equal(60.0, Lot(put, "Pot"))

        ' Print: frmRobStampaDok with rptMagOtp for this note.
        Dim izvestaj As String = Nothing
        UDijalogu(Sub(d)
                      CType(d.Controls("cmdPrikazi"), Button).PerformClick()
                      izvestaj = Viewer(d)
                  End Sub)
        ' The print dialog's handler is already waiting for this click; it shows the report and
        ' keeps the viewer text.
        f.cmdStampa.PerformClick()
        Aktiviraj(f)
        Assert.Contains("Report: rptMagOtp", izvestaj)
        ' The range covers only this note, document 1.
        Assert.Contains("{MagOtp.BrojDokumenta}>=1 and {MagOtp.BrojDokumenta}<=1", izvestaj)

        ' F11 deletes the line and gives its quantity back to the lot.
        Pritisni(f.T24, Keys.F6)
        Pritisni(f.T26, Keys.F11)
        Assert.Equal(0L, Upit(put, "SELECT COUNT(*) FROM MagOtp"))
        ' With the line deleted, the lot's out is back to 0.
        Assert.Equal(0.0, Lot(put, "Izlaz"))
        f.Close()
    End Sub

    <Fact>
    Public Sub HeaderCorrection_RewritesEveryLine_StockUnchanged()
        Dim put = NovaBaza()
        Dim f = NovaOtpremnica(put)
        ' Two lines of 1 and 2 pieces, each taken from a freshly chosen lot, bring the lot's out
        ' to 3.
        For Each kolicina In {"1", "2"}
            IzaberiLot(f)
            Upisi(f.T24, "A") : Upisi(f.T26, kolicina) : Upisi(f.T27, f.T27.Text) : Upisi(f.T28, f.T28.Text)
        Next
        Assert.Equal(3.0, Lot(put, "Izlaz"))
        Pritisni(f.T24, Keys.F6)
        f.T16.Text = "ispravljeno"
        ' The header correction writes the new Napomena into both lines and leaves the lot's out
        ' at 3.
        f.cmdIspravkaZaglavlja.PerformClick()
        Assert.Equal("ispravljeno,ispravljeno", Upit(put, "SELECT group_concat(Napomena) FROM MagOtp"))
        Assert.Equal(3.0, Lot(put, "Izlaz"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Certificates_OfTheNotesLotsAreShownThroughRptRobAtest()
        Dim put = NovaBaza()
        Dim f = NovaOtpremnica(put)
        IzaberiLot(f)
        Upisi(f.T24, "A") : Upisi(f.T26, "1") : Upisi(f.T27, f.T27.Text) : Upisi(f.T28, f.T28.Text)
        putAtest1 = IO.Path.Combine(Folder, "Atest")
        IO.Directory.CreateDirectory(putAtest1)
        Using b As New Drawing.Bitmap(4, 4)
            ' The image is named after year 26, object 100, lot 5 and article A of the note's
            ' line.
            b.Save(IO.Path.Combine(putAtest1, "26-100-5-A.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim izvestaj As String = Nothing
        UDijalogu(Sub(d) izvestaj = Viewer(d))
        f.cmdStampaAtesta.PerformClick()
        Assert.Contains("Report: rptRobAtest", izvestaj)
        ' The report row for article A is expected to carry the saved image.
        Assert.Contains("Sifra=A; Slika=<", izvestaj)
        f.Close()
    End Sub
End Class
