''' <summary>Receipts: each line adds to the lot it names and sets the lot's price; corrections and deletions reverse it.</summary>
Public Class PrijemnicaTests

    ''' <summary>
    ''' Reads one column of the single MagCene lot row: firm 1, object 100, konto 1320, shelf R2,
    ''' the current GODINA, lot 1 and item A. The shelf was typed as lowercase r2 in T19, so the
    ''' match also checks that it is stored as R2.
    ''' </summary>
    Private Function Lot(ByVal put As String, ByVal kolona As String) As Object
        Return Upit(put, "SELECT " & kolona & " FROM MagCene WHERE Firma = 1 AND Magacin = 100 AND Konto = '1320' AND RegalnoMesto = 'R2' AND GODINA = " & vlngGODINA & " AND BROJNABAVKE = 1 AND SifArtikla = 'A'")
    End Function

    Private Sub Stavka(ByVal f As frmMagPri, ByVal kolicina As String, ByVal cena As String)
        ' T23 is confirmed with the text it already proposes, which saves the line.
        Upisi(f.T20, "A") : Upisi(f.T21, kolicina) : Upisi(f.T22, cena) : Upisi(f.T23, f.T23.Text)
    End Sub

    Private Function NovaPrijemnica(ByVal put As String) As frmMagPri
        Prijavljen(put)
        Izvrsi(put, "INSERT INTO MatKonto (Sifra, Naziv, IndAnal, DinDev) VALUES ('1320', 'Roba', 0, 0); INSERT INTO MatVp VALUES (1, 'Nabavka', '4350'); INSERT INTO MatVd VALUES (1, 'Prijemnica', 1); " &
                    "INSERT INTO MatKomitent (Sifra, Naziv, Mesto, PDV, PIB) VALUES (20, 'Dobavljac', 'Kragujevac', 'DA', '2'); INSERT INTO MatArtikla VALUES (1, 'A', 'Vijak', 'kom', 1, 1, 0, 0, 0, 0, 0, '');")
        ' These globals are set before the form is created: no document-list correction, MagPri as
        ' the document table, and admin as the user.
        vIspravkaGrid = False : vTabelaP = "MagPri" : vstrKORISNIK = "admin"
        Dim f As New frmMagPri
        f.Show()
        Aktiviraj(f)
        Upisi(f.T1, "100")
        ' After object 100 is entered, T2 is expected to propose document number 1, the first
        ' document in an empty table.
        Assert.Equal("1", f.T2.Text)
        Upisi(f.T2, "1")
        Upisi(f.T3, "F-12")
        For Each v In {f.T4, f.T5, f.T6}
            Upisi(v, v.Text)
        Next
        Upisi(f.T7, "1") : Upisi(f.T8, "1") : Upisi(f.T9, f.T9.Text) : Upisi(f.T10, "20") : Upisi(f.T11, "R-99")
        For Each v In {f.T12, f.T13, f.T14}
            Upisi(v, v.Text)
        Next
        Upisi(f.T15, "150") : Upisi(f.T16, "prijem") : Upisi(f.T17, "1") : Upisi(f.T18, "1320") : Upisi(f.T19, "r2")
        Return f
    End Function

    <Fact>
    Public Sub Receipt_LineAddsToItsLotWithItsPrice_CorrectionAndDeletionReverseIt_Prints()
        Dim put = NovaBaza()
        Dim f = NovaPrijemnica(put)
        Stavka(f, "10", "15")
        ' A line of 10 at 15 is worth 150. The lot is expected to gain Ulaz 10, Dug 150, price 15
        ' and today's date, and lb5 to show supplier 20 from T10.
        Assert.Equal(150.0, Upit(put, "SELECT VpVrednost FROM MagPri WHERE BrojDokumenta = 1 AND RB = 1"))
        Assert.Equal("Dobavljac", f.lb5.Text)
        Assert.Equal(10.0, Lot(put, "Ulaz"))
        Assert.Equal(150.0, Lot(put, "Dug"))
        Assert.Equal(15.0, Lot(put, "CenaVeliko"))
        Assert.Equal(Today, Lot(put, "DatVeliko"))

        ' A later dispatch note proposes the receipt's price for this lot.
        c.Firma = 1 : c.Magacin = 100 : c.Konto = 1320 : c.RegalnoMesto = "R2" : c.GODINA = vlngGODINA : c.BROJNABAVKE = 1 : c.SifArtikla = "A"
        vNabavnaCena = False
        CitajCenu()
        Assert.Equal(15.0, vCena)
        Assert.Equal(10.0, vStanje)

        ' F6 on T20 puts the line into correction. Re-entering 4 at 15 replaces the line instead
        ' of adding to it, so Ulaz is 4, not 14, and Dug is 4 × 15 = 60.
        Pritisni(f.T20, Keys.F6)
        Stavka(f, "4", "15")
        Assert.Equal(4.0, Lot(put, "Ulaz"))
        Assert.Equal(60.0, Lot(put, "Dug"))

        Dim izvestaj As String = Nothing
        ' Printing opens a dialog. The handler clicks cmdPrikazi and reads the viewer's text, and
        ' the form is activated again afterwards.
        UDijalogu(Sub(d)
                      CType(d.Controls("cmdPrikazi"), Button).PerformClick()
                      izvestaj = Viewer(d)
                  End Sub)
        f.cmdStampa.PerformClick()
        Aktiviraj(f)
        Assert.Contains("Report: rptMagPri", izvestaj)

        ' F6 selects the line and F11 on T21 deletes it. MagPri is expected to be empty and the
        ' lot's Ulaz back to 0.
        Pritisni(f.T20, Keys.F6)
        Pritisni(f.T21, Keys.F11)
        Assert.Equal(0L, Upit(put, "SELECT COUNT(*) FROM MagPri"))
        Assert.Equal(0.0, Lot(put, "Ulaz"))
        f.Close()
    End Sub

    <Fact>
    Public Sub HeaderCorrection_RewritesEveryLine_StockUnchanged()
        Dim put = NovaBaza()
        Dim f = NovaPrijemnica(put)
        ' Two lines of 2 and 3 give the lot Ulaz 5.
        Stavka(f, "2", "10")
        Stavka(f, "3", "10")
        Assert.Equal(5.0, Lot(put, "Ulaz"))
        Pritisni(f.T20, Keys.F6)
        f.T11.Text = "R-100"
        ' Header correction is expected to rewrite BrojOtpremnice on both rows while Ulaz stays 5,
        ' so the lines are not booked a second time.
        f.cmdIspravkaZaglavlja.PerformClick()
        Assert.Equal("R-100,R-100", Upit(put, "SELECT group_concat(BrojOtpremnice) FROM MagPri"))
        Assert.Equal(5.0, Lot(put, "Ulaz"))
        f.Close()
        ' Opened from the document list, a new line goes to the document's shelf.
        vIspravkaGrid = True : vBrojDokumenta = 1
        Dim g As New frmMagPri
        g.Show()
        Aktiviraj(g)
        ' The new line adds 1 to the same R2 lot, giving 5 + 1 = 6.
        Stavka(g, "1", "10")
        Assert.Equal(6.0, Lot(put, "Ulaz"))
        g.Close()
    End Sub
End Class
