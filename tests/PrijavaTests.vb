''' <summary>Start, log in, users, next year and repair.</summary>
Public Class PrijavaTests

    ''' <summary>
    ''' Shows a new login form and raises its Activated event through Aktiviraj, because the tests
    ''' drive the form without a user bringing it to the front. The put argument is not read here;
    ''' the form works from the current directory and path file that NovaBaza set up.
    ''' </summary>
    Private Function Login(ByVal put As String) As frmPrijava
        Dim f As New frmPrijava
        f.Show()
        Aktiviraj(f)
        Return f
    End Function

    <Fact>
    Public Sub Start_LoginListsTheYearsOfTheDataFolder()
        Dim put = NovaBaza()
        ' The copy gives the data folder a second year file. The list is then expected to hold two
        ' years, this year's first and then 2019, with T0 proposing the current year.
        IO.File.Copy(put, IO.Path.Combine(Folder, "Magacinsko2019.mdb"))
        Dim f = Login(put)
        Assert.Equal({Today.Year.ToString, "2019"}, f.ListBox1.Items.Cast(Of String).ToArray)
        Assert.Equal(Today.Year.ToString, f.T0.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Login_ChecksUserAndPassword_ChoosesFirmAndObject_RemembersThem()
        Dim put = NovaBaza()
        Izvrsi(put, "INSERT INTO MatFirma VALUES (1, 'Prva firma', 'Nis', '1', 'DA', 1, ' '); INSERT INTO MatRac VALUES (1, 100, 'Magacin', 'VP', '1320', 1);")
        Dim f = Login(put)
        Upisi(f.T0, Today.Year.ToString)
        Upisi(f.T1, "admin")
        ' Odgovori is armed before the wrong password so that its timer answers the message box
        ' this entry raises. poruka() then returns that box's caption and control texts. The
        ' expected result is a caption starting with EVRILIX, T2 cleared so the password can be
        ' retyped, and T3 still disabled.
        Dim poruka = Odgovori(DialogResult.OK)
        Upisi(f.T2, "pogresna")
        Assert.StartsWith("EVRILIX", poruka())
        Assert.Equal("", f.T2.Text)
        Assert.False(f.T3.Enabled)
        Upisi(f.T2, "admin")
        ' F8 opens the firms; once that dialog closes, Enter goes on in the login.
        Dim firme As Form = Nothing
        ' The handler keeps the dialog that F8 opens in firme and cancels it if it is still
        ' visible. That lets Pritisni return so the dialog's type can be checked.
        UDijalogu(Sub(d) firme = d)
        Pritisni(f.T3, Keys.F8)
        Assert.IsType(Of frmMatFirma)(firme)
        ' Once firm 1 and object 100 are entered, OK is expected to put the firm name, object and
        ' year into the main window's title. That window is the default instance the program's own
        ' code uses. OK should also write the object into Parametri, which SQLite reads back as a
        ' Long, hence 100L.
        Upisi(f.T3, "1")
        Assert.Equal("Prva firma", f.lblFirma.Text)
        Upisi(f.T4, "100")
        Assert.True(f.cmdOK.Enabled)
        f.cmdOK.PerformClick()
        Assert.Contains("Prva firma", Podrazumevana("frmMagacinsko").Text)
        Assert.Contains("100", Podrazumevana("frmMagacinsko").Text)
        Assert.Contains(Today.Year.ToString, Podrazumevana("frmMagacinsko").Text)
        Assert.Equal(100L, Upit(put, "SELECT Objekat FROM Parametri"))
    End Sub

    <Fact>
    Public Sub Login_RefusesAnUnknownUser()
        Dim put = NovaBaza()
        Dim f = Login(put)
        Upisi(f.T0, Today.Year.ToString)
        Dim poruka = Odgovori(DialogResult.OK)
        ' For an unknown user the message comes after the password. T1 is expected to be cleared
        ' and T2 disabled, so entry starts over at the name.
        Upisi(f.T1, "niko")
        Upisi(f.T2, "x")
        Assert.StartsWith("EVRILIX", poruka())
        Assert.Equal("", f.T1.Text)
        Assert.False(f.T2.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Users_AddAUserWhoCanThenLogIn_ChangeAPassword()
        Dim put = NovaBaza()
        ' The users screen is shown without a login, so the database is opened first with Otvori.
        Otvori(put)
        Dim k As New frmEVRILIXKorisnik
        k.Show()
        Upisi(k.T1, "pera")
        Upisi(k.T3, "tajna")
        Upisi(k.T4, "tajna")
        Upisi(k.T5, "2")
        Upisi(k.T6, "magacioner")
        k.cmdPotvrda.PerformClick()
        Assert.Equal("tajna", Upit(put, "SELECT Lozinka FROM EVRILIXUser WHERE Korisnik = 'pera'"))
        ' Entering an existing user name is expected to raise a Yes/No question. Its two button
        ' texts appear joined as "Yes No" in what Odgovori captured, and answering Yes goes on to
        ' edit that user.
        Dim pitanje = Odgovori(DialogResult.Yes)
        Upisi(k.T1, "pera")
        Assert.Contains("Yes No", pitanje())
        ' An empty old password does not open the new one.
        Upisi(k.T2, "")
        Assert.False(k.T3.Enabled)
        ' After the correct old password the new password fields open. The changed level is read
        ' back from SQLite as the Long 3.
        Upisi(k.T2, "tajna")
        Upisi(k.T3, "nova")
        Upisi(k.T4, "nova")
        Upisi(k.T5, "3")
        Upisi(k.T6, "")
        k.cmdPotvrda.PerformClick()
        Assert.Equal("nova", Upit(put, "SELECT Lozinka FROM EVRILIXUser WHERE Korisnik = 'pera'"))
        Assert.Equal(3L, Upit(put, "SELECT Nivo FROM EVRILIXUser WHERE Korisnik = 'pera'"))
        k.Close()
    End Sub

    <Fact>
    Public Sub NextYear_CopiesTheDatabaseAndEmptiesItsDocuments()
        Dim put = NovaBaza()
        ' One firm row, one document row and one lot row are seeded, so the next year's copy can
        ' show which tables are kept and which are emptied.
        Izvrsi(put, "INSERT INTO MatFirma VALUES (1, 'F', 'M', '1', 'DA', 1, ' '); INSERT INTO MagOtp (Firma, Magacin, BrojDokumenta, RB) VALUES (1, 100, 1, 1); INSERT INTO MagCene (Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla) VALUES (1, 100, '1320', 'A', 26, 1, 'X');")
        Dim f = Login(put)
        Upisi(f.T0, Today.Year.ToString)
        Upisi(f.T1, "admin")
        Upisi(f.T2, "admin")
        ' The login ends as a closed form, so the main window that shows it as a dialog goes on and ends.
        Dim zatvorena As Boolean
        AddHandler f.FormClosed, Sub() zatvorena = True
        ' Odgovori answers the message that the next-year action shows before the login closes.
        Odgovori(DialogResult.OK)
        f.NovGodina.PerformClick()
        Assert.True(zatvorena)
        ' The new file takes next year's number. Its MagOtp and MagCene are expected to be empty
        ' and MatFirma kept, while this year's MagOtp still has its row.
        Dim nova = IO.Path.Combine(Folder, "Magacinsko" & (Today.Year + 1) & ".mdb")
        Assert.Equal(0L, Upit(nova, "SELECT COUNT(*) FROM MagOtp"))
        Assert.Equal(0L, Upit(nova, "SELECT COUNT(*) FROM MagCene"))
        Assert.Equal(1L, Upit(nova, "SELECT COUNT(*) FROM MatFirma"))
        Assert.Equal(1L, Upit(put, "SELECT COUNT(*) FROM MagOtp"))
        Dim g = Login(put)
        ' The list is sorted first, so the check only requires that a fresh login offers both
        ' years, in any order.
        Assert.Equal({Today.Year.ToString, (Today.Year + 1).ToString}, g.ListBox1.Items.Cast(Of String).OrderBy(Function(x) x).ToArray)
        g.Close()
    End Sub

    <Fact>
    Public Sub Repair_MakesABackupAndCompactsTheDatabase()
        Dim put = NovaBaza()
        Izvrsi(put, "INSERT INTO MatFirma VALUES (7, 'Sacuvana', 'M', '1', 'DA', 1, ' ');")
        Dim f = Login(put)
        Upisi(f.T0, Today.Year.ToString)
        Odgovori(DialogResult.OK)
        ' After the message is answered, the folder is expected to hold exactly one backup named
        ' after this year's file with an underscore suffix. No .COPY file should remain, firm 7
        ' should survive, and the shared connection should be left open.
        Upisi(f.T1, "greska")
        Assert.Single(IO.Directory.GetFiles(Folder, "Magacinsko" & Today.Year & "_*"))
        Assert.False(IO.File.Exists(put & ".COPY"))
        Assert.Equal("Sacuvana", Upit(put, "SELECT Naziv FROM MatFirma WHERE Sifra = 7"))
        Assert.Equal(ConnectionState.Open, cnADONet1.State)
    End Sub
End Class
