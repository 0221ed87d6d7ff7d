''' <summary>The Jet replacement's rules that every job rests on.</summary>
Public Class JetTests

    ''' <summary>
    ''' Runs a statement through the shared mySelectComand on cnADONet1 and returns the affected row
    ''' count. Parameters are cleared first so that any left from earlier use are not sent with this
    ''' text.
    ''' </summary>
    Private Function Izvrsi(ByVal sql As String) As Integer
        mySelectComand.CommandType = CommandType.Text
        mySelectComand.Parameters.Clear()
        mySelectComand.CommandText = sql
        mySelectComand.Connection = cnADONet1
        Return mySelectComand.ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' Fills a fresh DataTable through CitajTabelu and returns it.
    ''' </summary>
    Private Function Procitaj(ByVal sql As String) As DataTable
        Dim t As New DataTable
        CitajTabelu(t, sql, " ")
        Return t
    End Function

    <Fact>
    Public Sub JetSql_IsRewrittenForSqlite()
        Otvori(NovaBaza())
        ' The MagStanje row starts with Cena 0 and Do NULL. The matching MagStanjePom row carries
        ' 12.5, which the joined UPDATE must copy across, as asserted below.
        Izvrsi("INSERT INTO MagStanje (Firma, Magacin, Konto, SifArtikla, Cena, Do) VALUES (1, 100, '1320', 'A', 0, NULL)")
        Izvrsi("INSERT INTO MagStanjePom (Firma, Magacin, Konto, SifArtikla, Cena, DatVeliko, MarzaVeliko) VALUES (1, 100, '1320', 'A', 12.5, NULL, 0)")
        ' UPDATE a, b SET a.x = b.y and a qualified SET column
        Izvrsi("UPDATE MagStanje, MagStanjePom SET MagStanje.Cena = MagStanjePom.Cena WHERE (((MagStanje.Firma)=MagStanjePom.Firma) And ((MagStanje.SifArtikla)=MagStanjePom.SifArtikla));")
        ' #m/d/yy# date literal
        Izvrsi("UPDATE MagStanje SET MagStanje.Do = #3/5/26#")
        Dim red = Procitaj("SELECT * FROM MagStanje").Rows(0)
        Assert.Equal(12.5, red("Cena"))
        Assert.Equal(New Date(2026, 3, 5), red("Do"))
        ' Do is now 2026-03-05, which lies within both bounds; one bound is written with a
        ' four-digit year and the other with a two-digit year.
        Assert.Equal(1, Procitaj("SELECT * FROM MagStanje WHERE Do <= #3/5/2026# AND Do > #3/4/26#").Rows.Count)
        ' a number glued to AND, as Najveca sends it
        Assert.Equal(1, Procitaj("SELECT * FROM MagStanje WHERE Firma= 1AND Magacin= 100").Rows.Count)
        ' DELETE *
        Assert.Equal(1, Izvrsi("DELETE * FROM MagStanje"))
    End Sub

    <Fact>
    Public Sub InFile_ReadsATableOfAnotherDatabase_ADriveLetterByTheSetting()
        ' A second database gets MatVd row 5, 'Iz druge', which is then read through an IN clause.
        Dim druga = NovaBaza()
        Izvrsi2(druga)
        Dim put = NovaBaza()
        Otvori(put)
        Izvrsi("INSERT INTO MatVd SELECT * FROM MatVd IN '" & druga & "'")
        Assert.Equal("Iz druge", Procitaj("SELECT * FROM MatVd").Rows(0)("Naziv"))
        ' Builds the folder tree diskovi\Y\evrilix and puts a copy of the second database in it.
        ' MAGACINSKO_DISKOVI points at diskovi, so the Y: path in the query is expected to reach
        ' that copy, even though the query spells the names in upper case.
        Dim disk = IO.Path.Combine(Folder, "diskovi")
        IO.Directory.CreateDirectory(IO.Path.Combine(disk, "Y", "evrilix"))
        IO.File.Copy(druga, IO.Path.Combine(disk, "Y", "evrilix", "evrilix2026.mdb"))
        Environment.SetEnvironmentVariable("MAGACINSKO_DISKOVI", disk)
        Assert.Equal(1, Procitaj("SELECT * FROM MatVd IN 'Y:\EVRILIX\EVRILIX2026.mdb' WHERE Sifra = 5").Rows.Count)
    End Sub

    ''' <summary>
    ''' Pomoc.Izvrsi is named in full because this class's own Izvrsi takes only SQL and runs on the
    ''' open connection.
    ''' </summary>
    Private Sub Izvrsi2(ByVal put As String)
        Pomoc.Izvrsi(put, "INSERT INTO MatVd VALUES (5, 'Iz druge', 1)")
    End Sub

    <Fact>
    Public Sub CommandBuilder_InsertsUpdatesAndDeletesByKey_IgnoringColumnsTheSelectLacks()
        Dim put = NovaBaza()
        Otvori(put)
        ' t is reused from the MAX query, so it already holds a NajvecaSifra column before the
        ' MatVd select fills it.
        Dim t = Procitaj("SELECT MAX(Sifra) AS NajvecaSifra FROM MatVd")
        CitajTabelu(t, "SELECT * FROM MatVd WHERE Sifra = 1", " ")
        Dim r = t.NewRow
        r("Sifra") = 1 : r("Naziv") = "Prijemnica" : r("Indikator") = 1
        t.Rows.Add(r)
        ' This update inserts the new row. The later updates then change it and delete it by its
        ' Sifra key.
        myAdapter.Update(t)
        CitajTabelu(t, "SELECT * FROM MatVd WHERE Sifra = 1", " ")
        RedW("Naziv") = "Otpremnica"
        myAdapter.Update(t)
        Assert.Equal("Otpremnica", Upit(put, "SELECT Naziv FROM MatVd WHERE Sifra = 1"))
        t.Rows(0).Delete()
        myAdapter.Update(t)
        ' COUNT(*) is compared as a Long because it comes back as a 64-bit integer.
        Assert.Equal(0L, Upit(put, "SELECT COUNT(*) FROM MatVd"))
    End Sub

    <Fact>
    Public Sub DuplicateKey_RaisesOleDbExceptionWithItsErrors()
        Otvori(NovaBaza())
        Izvrsi("INSERT INTO MatVd VALUES (1, 'A', 1)")
        ' ex is declared As Object so that Errors and NativeError are bound late; the exception
        ' type is checked only by its full name.
        Dim ex As Object = Assert.ThrowsAny(Of Exception)(Sub() Izvrsi("INSERT INTO MatVd VALUES (1, 'B', 1)"))
        Assert.Equal("System.Data.OleDb.OleDbException", ex.GetType.FullName)
        Assert.NotEqual(0, ex.Errors(0).NativeError)
        Assert.Contains("constraint", ex.Errors(0).Message, StringComparison.OrdinalIgnoreCase)
    End Sub
End Class
