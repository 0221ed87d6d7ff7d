''' <summary>Remaining certificates, database maintenance and copying from the server.</summary>
Public Class AlatiTests

    ''' <summary>
    ''' Shows a new form of the given type without blocking and hands it to Aktiviraj before the
    ''' test clicks its controls.
    ''' </summary>
    Private Function Otvori(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        Aktiviraj(f)
        Return f
    End Function

    <Fact>
    Public Sub RemainingCertificates_ListsLotsWithAnImage_MovesTheChosenOnesToCuva()
        Dim put = NovaBaza()
        Prijavljen(put)
        ' Stock is Ulaz minus Izlaz: A 10 - 10 = 0, B 10 - 4 = 6, C 5 - 0 = 5. Only A and B get an
        ' image named year-Magacin-lot-article.jpg, and only they are expected in MagCeneAtest.
        Izvrsi(put, "INSERT INTO MagCene (Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla, Ulaz, Izlaz) VALUES (1, 100, '1320', 'R1', 26, 1, 'A', 10, 10); " &
                    "INSERT INTO MagCene (Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla, Ulaz, Izlaz) VALUES (1, 100, '1320', 'R1', 26, 2, 'B', 10, 4); " &
                    "INSERT INTO MagCene (Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla, Ulaz, Izlaz) VALUES (1, 100, '1320', 'R1', 26, 3, 'C', 5, 0);")
        putAtest1 = IO.Path.Combine(Folder, "Atest")
        IO.Directory.CreateDirectory(IO.Path.Combine(putAtest1, "Cuva"))
        IO.File.WriteAllText(IO.Path.Combine(putAtest1, "26-100-1-A.jpg"), "a")
        IO.File.WriteAllText(IO.Path.Combine(putAtest1, "26-100-2-B.jpg"), "b")
        Dim f = Otvori(Of frmMagPreostaliAtesti)()
        Assert.Equal(2L, Upit(put, "SELECT COUNT(*) FROM MagCeneAtest"))
        Assert.Equal(putAtest1 & "\26-100-2-B.jpg", Upit(put, "SELECT PutDoAtesta FROM MagCeneAtest WHERE SifArtikla = 'B'"))
        Assert.Equal(6.0, Upit(put, "SELECT Stanje FROM MagCeneAtest WHERE SifArtikla = 'B'"))
        ' With 0 typed, A, at stock 0, has its image moved to Cuva and its row removed, while B,
        ' at 6, keeps both.
        f.TextBox1.Text = "0"
        f.cmdSkloniStanje.PerformClick()
        Assert.True(IO.File.Exists(IO.Path.Combine(putAtest1, "Cuva", "26-100-1-A.jpg")))
        Assert.False(IO.File.Exists(IO.Path.Combine(putAtest1, "26-100-1-A.jpg")))
        Assert.True(IO.File.Exists(IO.Path.Combine(putAtest1, "26-100-2-B.jpg")))
        Assert.Equal(1L, Upit(put, "SELECT COUNT(*) FROM MagCeneAtest"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Maintenance_ListsTables_ReplacesNulls_TakesEveryTableFromAnotherFile()
        Dim druga = NovaBaza()
        Izvrsi(druga, "INSERT INTO MatVd VALUES (5, 'Iz druge', 1); INSERT INTO MatVp (Sifra, Naziv) VALUES (9, 'Bez konta');")
        Dim put = NovaBaza()
        Izvrsi(put, "INSERT INTO MatVd VALUES (1, 'Stara', 1);")
        Pomoc.Otvori(put)
        Dim f = Otvori(Of frmIzmenaBaze)()
        ' OnMouseDoubleClick is protected, so reflection raises a left double click on the form
        ' itself before cmdSveTabele is pressed.
        GetType(Form).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)})
        f.cmdSveTabele.PerformClick()
        Dim tabele = f.ComboBox1.Items.Cast(Of String).ToList
        Assert.Contains("MatVd", tabele)
        ' GetSchema lists MSysQueries as a SYSTEM TABLE, and it must not reach the list.
        Assert.DoesNotContain("MSysQueries", tabele)
        f.ComboBox1.Text = "MatVd"
        f.Prikazi.PerformClick()
        ' The grid's DataTable is edited directly, and Button1 then has to write the change back
        ' to the file.
        CType(f.DataGridView1.DataSource, DataTable).Rows(0)("Naziv") = "Ispravljena"
        f.Button1.PerformClick()
        Assert.Equal("Ispravljena", Upit(put, "SELECT Naziv FROM MatVd"))
        ' A table without a key, two equal rows among them.
        Izvrsi(put, "INSERT INTO GkKarticaAnal (Firma, Konto, Dug) VALUES (1, NULL, NULL); INSERT INTO GkKarticaAnal (Firma, Konto, Dug) VALUES (1, NULL, NULL); INSERT INTO GkKarticaAnal (Firma, Konto, Dug) VALUES (2, '2020', 5);")
        f.ComboBox1.Text = "GkKarticaAnal"
        Odgovori(DialogResult.OK)
        f.cmdZameniNull.PerformClick()
        ' NULL Konto becomes a space and NULL Dug becomes 0, so group_concat gives " , ,2020" and
        ' the sum stays 5. No NULL DatumNal or Dug is left, and the two equal rows need the
        ' keyless update by rowid.
        Assert.Equal(" , ,2020", Upit(put, "SELECT group_concat(Konto) FROM GkKarticaAnal"))
        Assert.Equal(5.0, Upit(put, "SELECT SUM(Dug) FROM GkKarticaAnal"))
        Assert.Equal(0L, Upit(put, "SELECT COUNT(*) FROM GkKarticaAnal WHERE DatumNal IS NULL OR Dug IS NULL"))
        ' The file dialog: the file name typed and Open pressed, then Yes to the question.
        Dim t As New Timer With {.Interval = 50}
        ' Button2 shows a modal file dialog that blocks its click. This tick, every 50 ms, finds
        ' the dialog, stops the timer so it acts once, types the other file into its second
        ' ComboBox and presses Open.
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms
                                   If d.Modal Then
                                       t.Stop()
                                       Dim kontrole = Sve(d)
                                       kontrole.OfType(Of ComboBox).ElementAt(1).Text = druga
                                       Odgovori(DialogResult.Yes, DialogResult.OK)
                                       kontrole.OfType(Of Button).First(Function(b) b.Text.Contains("Open")).PerformClick()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        f.Button2.PerformClick()
        ' The other file's MatVd replaces the row edited above, and its MatVp row 9, inserted
        ' without KontoA, arrives with a space there.
        Assert.Equal("Iz druge", Upit(put, "SELECT Naziv FROM MatVd"))
        Assert.Equal(" ", Upit(put, "SELECT KontoA FROM MatVp WHERE Sifra = 9"))
        f.Close()
    End Sub

    ''' <summary>
    ''' Every control below c, depth first, each before its children.
    ''' </summary>
    Private Function Sve(ByVal c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each d As Control In c.Controls
            l.Add(d)
            l.AddRange(Sve(d))
        Next
        Return l
    End Function

    <Fact>
    Public Sub CopyFromServer_ReplacesTheCheckedTablesWithTheServersRows()
        Dim put = NovaBaza()
        Prijavljen(put)
        Izvrsi(put, "INSERT INTO MatKomitent (Sifra, Naziv) VALUES (1, 'Lokalni')")
        Dim disk = IO.Path.Combine(Folder, "mreza")
        IO.Directory.CreateDirectory(IO.Path.Combine(disk, "S", "EVRILIX"))
        ' The server file sits as drive S under MAGACINSKO_DISKOVI, the folder LocalPath searches,
        ' e.g. <disk>/S/EVRILIX/EVRILIX2026.mdb in 2026. Godina is set below to the same year.
        Dim server = IO.Path.Combine(disk, "S", "EVRILIX", "EVRILIX" & Today.Year & ".mdb")
        IO.File.Copy(put, server)
        Izvrsi(server, "DELETE FROM MatKomitent; INSERT INTO MatKomitent (Sifra, Naziv, Mesto) VALUES (2, 'Sa servera', 'Nis'); INSERT INTO RobKartica (Firma, Magacin, SifArtikla) VALUES (1, 100, 'A'); INSERT INTO RobKartica (Firma, Magacin, SifArtikla) VALUES (1, 200, 'B');")
        ' A local card of another object stays: only the object's own cards are replaced.
        Izvrsi(put, "INSERT INTO RobKartica (Firma, Magacin, SifArtikla) VALUES (1, 200, 'L')")
        Environment.SetEnvironmentVariable("MAGACINSKO_DISKOVI", disk)
        Godina = Today.Year
        Dim f = Otvori(Of frmMagPrenosSaServera1)()
        ' T1 gets S, the letter of the folder made above. Only boxes 1 and 4 are checked, and the
        ' asserts show MatKomitent and RobKartica taken over.
        f.T1.Text = "S"
        f.CheckBox1.Checked = True
        f.CheckBox2.Checked = False
        f.CheckBox3.Checked = False
        f.CheckBox4.Checked = True
        f.CheckBox5.Checked = False
        Odgovori(DialogResult.OK)
        f.cmdPrenesi.PerformClick()
        Assert.Equal("Sa servera", Upit(put, "SELECT group_concat(Naziv) FROM MatKomitent"))
        ' Server rows A (Magacin 100) and B (200) meet local L (200). The result L,A shows only
        ' Magacin 100's cards replaced, and B is not taken.
        Assert.Equal("L,A", Upit(put, "SELECT group_concat(SifArtikla) FROM RobKartica"))
        Assert.Equal("Prenos ZAVRSEN", f.Label1.Text)
        f.Close()
    End Sub
End Class
