''' <summary>Master data: each screen adds, changes and deletes its records; the lists print.</summary>
Public Class MaticniTests

    ''' <summary>
    ''' Shadows the module's Otvori inside this class, which is why the database is opened with
    ''' Pomoc.Otvori. The form is shown and activated before it is returned.
    ''' </summary>
    Private Function Otvori(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        Aktiviraj(f)
        Return f
    End Function

    ''' <summary>
    ''' The i-th value goes, in order, through Upisi to the control keyed T(i+1). The keys are
    ''' looked up only among f's direct controls.
    ''' </summary>
    Private Sub Unesi(ByVal f As Form, ByVal ParamArray vrednosti() As String)
        For i As Integer = 0 To vrednosti.Length - 1
            Upisi(f.Controls("T" & (i + 1)), vrednosti(i))
        Next
    End Sub

    <Fact>
    Public Sub Firms_AddChangeDelete_SameCodeMakesNoSecondRecord_ListPrints()
        Dim put = NovaBaza()
        Pomoc.Otvori(put)
        Dim f = Otvori(Of frmMatFirma)()
        ' The lower-case 'da' is expected back as 'DA' in PDV.
        Unesi(f, "1", "Prva", "Nis", "123", "da", "1", "/atest")
        Assert.Equal("DA", Upit(put, "SELECT PDV FROM MatFirma WHERE Sifra = 1"))
        ' Entering an existing code loads that record, so T2 shows the stored name.
        Upisi(f.T1, "1")
        Assert.Equal("Prva", f.T2.Text)
        ' Saving under the same code changes the record instead of adding a second one: the count
        ' stays 1 and Naziv becomes Druga.
        Unesi(f, "1", "Druga", "Nis", "123", "DA", "1", "/atest")
        Assert.Equal(1L, Upit(put, "SELECT COUNT(*) FROM MatFirma"))
        Assert.Equal("Druga", Upit(put, "SELECT Naziv FROM MatFirma"))
        Assert.Equal("1", f.lbl21.Text)
        Upisi(f.T1, "1")
        ' The answer is set before F11, so the confirmation that F11 raises is declined; the
        ' record and T2 stay unchanged.
        Odgovori(DialogResult.No)
        Pritisni(f.T2, Keys.F11)
        Assert.Equal(1L, Upit(put, "SELECT COUNT(*) FROM MatFirma"))
        Assert.Equal("Druga", f.T2.Text)
        Upisi(f.T1, "1")
        ' This time the confirmation is accepted and the firm is deleted.
        Odgovori(DialogResult.Yes)
        Pritisni(f.T2, Keys.F11)
        Assert.Equal(0L, Upit(put, "SELECT COUNT(*) FROM MatFirma"))
        f.Close()
        ' Firms 3 and 9 make the printed range run from the lowest code to the highest: Sifra from
        ' 3 to 9.
        Pomoc.Izvrsi(put, "INSERT INTO MatFirma VALUES (3, 'F', 'M', '1', 'DA', 1, ' '); INSERT INTO MatFirma VALUES (9, 'G', 'M', '1', 'DA', 1, ' ')")
        Dim s = Otvori(Of frmMatFirmaSif)()
        s.cmdPrikazi.PerformClick()
        Assert.Contains("{MatFirma.Sifra}>=3 and {MatFirma.Sifra}<=9", Viewer(s))
        s.Close()
    End Sub

    <Fact>
    Public Sub Objects_BelongToTheFirm_ListPrintsForIt()
        Dim put = NovaBaza()
        Prijavljen(put)
        Dim f = Otvori(Of frmMatRac)()
        ' 'mp' is expected to be stored upper-cased in Ind1.
        Unesi(f, "200", "Prodavnica", "1340", "mp", "2")
        Assert.Equal("MP", Upit(put, "SELECT Ind1 FROM MatRac WHERE Firma = 1 AND Sifra = 200"))
        Assert.Equal("200", f.lbl21.Text)
        ' F2 finds an object by the start of its name.
        Pomoc.Izvrsi(put, "INSERT INTO MatRac VALUES (1, 300, 'Skladiste', 'VP', '1320', 1); INSERT INTO MatRac VALUES (2, 400, 'Prodavnica druge firme', 'VP', '1320', 1);")
        UDijalogu(Sub(d)
                      Aktiviraj(d)
                      d.Controls.Find("txtNaziv", True)(0).Text = "Prod"
                      Dim grid = CType(d.Controls.Find("DataGridView2", True)(0), DataGridView)
                      Assert.Equal(1, grid.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                      ' OnCellClick is protected and is reached through reflection; clicking the
                      ' first cell of the single row picks object 200.
                      GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(0, 0)})
                  End Sub)
        ' T1 is emptied before F2, so the values checked afterwards can only come from the search
        ' dialog.
        f.T1.Text = ""
        Pritisni(f.T1, Keys.F2)
        Aktiviraj(f)
        Assert.Equal("200", f.T1.Text)
        Assert.Equal("Prodavnica", f.T2.Text)
        f.Close()
        ' vTabelaP selects which master list frmMatSif prints. MatRac yields rptRac filtered on
        ' the logged-in firm 1.
        vTabelaP = "MatRac"
        Dim s = Otvori(Of frmMatSif)()
        s.cmdPrikazi.PerformClick()
        Assert.Contains("Report: rptRac", Viewer(s))
        Assert.Contains("{MatRac.Firma}=1", Viewer(s))
        s.Close()
    End Sub

    <Fact>
    Public Sub Articles_TextCodeInUpperCase_InTheFirmsSifarnik_FoundByDocuments_ListPrints()
        Dim put = NovaBaza()
        Prijavljen(put)
        ' The article is written under sifarnik 4, which ends up in its Firma column.
        vlngSifarnik = 4
        Dim f = Otvori(Of frmMatArtikla)()
        ' 'ab-1' is expected to be saved as 'AB-1'.
        Unesi(f, "ab-1", "Vijak", "kom", "1", "0", "0", "0", "0", "12.5", "0.2", "8600")
        Assert.Equal(4L, Upit(put, "SELECT Firma FROM MatArtikla WHERE Sifra = 'AB-1'"))
        strSifra_cit = "AB-1"
        ' ArtCit reads the article by strSifra_cit and reports through globals: booPostoji_cit for
        ' the hit, and vstrJm and vTezina, which match the third and tenth values entered.
        ArtCit()
        Assert.True(booPostoji_cit)
        Assert.Equal("kom", vstrJm)
        Assert.Equal(0.2, vTezina)
        f.Close()
        Dim s = Otvori(Of frmMatArtiklaSif)()
        s.T1.Text = "A" : s.T2.Text = "B"
        s.cmdPrikazi.PerformClick()
        ' Text codes are quoted in the range filter, unlike the numeric firm codes.
        Assert.Contains("{MatArtikla.Sifra}>= 'A' and {MatArtikla.Sifra}<= 'B'", Viewer(s))
        s.Close()
    End Sub

    <Fact>
    Public Sub Partners_AreAddedThroughAllTheirFields()
        Dim put = NovaBaza()
        Pomoc.Otvori(put)
        Dim f = Otvori(Of frmMatKomitent)()
        ' Twenty-four values fill T1 to T24. The fifth, Beograd, is what KomitentCit later returns
        ' as the place.
        Unesi(f, "10", "Kupac", "Ulica 1", "11000", "Beograd", "", "", "", "", "100", "DA", "", "", "", "", "1", "0", "0", "RS", "0", "15", "", "0", "0")
        Assert.Equal("Kupac", Upit(put, "SELECT Naziv FROM MatKomitent WHERE Sifra = 10"))
        strSifra_cit = "10"
        KomitentCit()
        Assert.Equal("Beograd", strMesto_cit)
        f.Close()
    End Sub

    <Fact>
    Public Sub DocumentAndChangeKinds_AreAddedAndPrinted()
        Dim put = NovaBaza()
        Pomoc.Otvori(put)
        Dim d = Otvori(Of frmMatVd)()
        Unesi(d, "5", "Otpremnica", "2")
        d.Close()
        Dim p = Otvori(Of frmMatVp)()
        Unesi(p, "7", "Prodaja", "6120")
        p.Close()
        strSifra_cit = "7"
        ' VpCit returns, in strIndikator_cit, the third value entered for kind 7; VdCit then
        ' returns the name of kind 5.
        VpCit()
        Assert.Equal("6120", strIndikator_cit)
        strSifra_cit = "5"
        VdCit()
        Assert.Equal("Otpremnica", strNaziv_cit)
        vTabelaP = "MatVp"
        Dim s = Otvori(Of frmMatSif)()
        s.cmdPrikazi.PerformClick()
        Assert.Contains("Report: rptVp", Viewer(s))
        s.Close()
    End Sub

    <Fact>
    Public Sub Drivers_BelongToThePartnerOfTheDispatchNote()
        Dim put = NovaBaza()
        Prijavljen(put)
        ' SifraKupac preselects partner 10, so the form opens with T1 already set to 10.
        SifraKupac = 10
        Dim f = Otvori(Of frmMatVozaca)()
        Assert.Equal("10", f.T1.Text)
        Upisi(f.T1, "10")
        Unesi(f, "10", "1", "Petrovic Petar", "123456", "BG-123-AA")
        strSifra_cit = "1"
        ' VozacCit returns driver 1 of partner 10 as name, id and plate joined by spaces. Under
        ' partner 11 the same code is not found.
        VozacCit(10)
        Assert.Equal("Petrovic Petar 123456 BG-123-AA", strNaziv_cit)
        VozacCit(11)
        Assert.False(booPostoji_cit)
        f.Close()
    End Sub

    <Fact>
    Public Sub ResponsiblePerson_IsOneRecordOfTheFirm()
        Dim put = NovaBaza()
        Prijavljen(put)
        Dim f = Otvori(Of frmMatOgovornoLice)()
        Upisi(f.T1, "Marko Markovic")
        Assert.Equal("Marko Markovic", Upit(put, "SELECT Opis FROM MatOdogvornoLice WHERE Firma = 1"))
        ' The second name replaces the first: group_concat over the whole table returns a single
        ' value, so the firm keeps one record.
        Upisi(f.T1, "Petar Petrovic")
        Assert.Equal("Petar Petrovic", Upit(put, "SELECT group_concat(Opis) FROM MatOdogvornoLice"))
        f.Close()
    End Sub
End Class
