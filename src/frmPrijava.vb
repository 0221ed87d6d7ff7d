''' <summary>
''' Runs the sign-in sequence for a year-specific Access database: at load it forces the en-US
''' culture and the M/d/yyyy short date, reads the database folder from EVRILIX2005.TXT in the
''' current directory, and lists the years of the Magacinsko*.mdb files found there. The user then
''' moves through the text boxes in order, T0 (year, which opens that file), T1 and T2 (user name
''' and password), T3 (firm) and T4 (object), and each accepted value enables the next step until
''' cmdOK saves the choices for this computer in Parametri. Keys are handled in one place,
''' T0_KeyDown, which switches on the focused box's name, while the chosen year, path, firm and user
''' travel to the rest of the program through shared variables such as Godina, putD, vlngGODINA,
''' vlngSIFRA_FIRME and vstrKORISNIK. NovGodina copies the current year's file to the next year,
''' empties its movement tables and closes the form so the user signs in again.
''' </summary>
Public Class frmPrijava
    ''' <summary>
    ''' Holds the MatFirma lookup made by the T3 Enter handler; Uzmi, Prov and cmdOK_Click each
    ''' declare a local table with the same name, so they never touch this field.
    ''' </summary>
    Dim myTable1 As New DataTable

    Private BrojRedova As Integer
    Private Red1 As DataRow
    Dim putDn As String
    ''' <summary>
    ''' True from load until the first time T3 gets focus, so the stored firm and object for this
    ''' computer are filled in only once.
    ''' </summary>
    Private PrviPut As Boolean
    Dim PutDoAtesta As String

    Private Const _ENGLISH = "ENGL"
    Private Const _THAI = "SERB"
    ''' <summary>
    ''' Flag passed to LoadKeyboardLayout so the loaded layout also becomes the active one.
    ''' </summary>
    Private Const KLF_ACTIVATE As Integer = 1

    'MAGANJE BUG-a PRI REGIONALNIM POSTAVKAMA
    Private Declare Function LoadKeyboardLayout Lib "user32" Alias _
      "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal flags As Integer) As IntPtr

    Private Sub frmPrijava_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs before the IsDate test so that the test is evaluated under the culture and short
        ' date format set here; "12/31/01" parses only when the month comes first.
        ChangeSystemShortDateFormat()
        If IsDate("12/31/01") = False Then
            MsgBox("PODESITE FORMAT DATUMA NA  M/d/yyyy  a  Decimalni deo broja odvaja se . (tackom)!", MsgBoxStyle.Information, "Podesite Customize regional options")
            Me.Close()
        End If
        ' These buttons stay disabled until the sign-in reaches them: NovGodina and cmdKorisnik
        ' after a correct password, cmdOK after an object is accepted in T4.
        cmdOK.Enabled = False
        NovGodina.Enabled = False
        cmdKorisnik.Enabled = False
        PrikazBaza()
        PrviPut = True

    End Sub

    Private Sub frmPrijava_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        NazivForme = Me
        PosTex = "T4"

        ' When XX is 1 and a year is open, reactivation restores the year text (vlngGODINA 12
        ' shows 2012) and sends focus to T1 when vbytNIVO is 0, otherwise to T3; any other value
        ' of XX takes the first-display path.
        If XX = 1 Then
            If vlngGODINA <> 0 Then
                T0.Text = (2000 + vlngGODINA)
                If vbytNIVO = 0 Then
                    Me.T1.Enabled = True
                    T1.Focus()
                Else
                    Me.T3.Enabled = True
                    T3.Focus()
                End If
            End If
        Else
            ListBox1.Enabled = True
            ComputerName = My.Computer.Name

            Me.Datum.Text = Format(Today, "dd/M/yyyy") ' Ovo mora obrazac prekontrolise SA TEKSTA PO ZAREZU jer ga obrce.

            ProveriLockKeys()

            T1.Focus()

        End If

    End Sub

    Private Sub T0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Click

    End Sub

    Private Sub T0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T0.KeyDown, T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown

        Dim sseg1 As String
        Dim putAtest2 As String

        StojiNaTB = sender
        ImePolja = StojiNaTB.Name

        ' Shared key handler for all five boxes: Enter validates the focused box and moves forward
        ' with Skok, Escape steps back with Nazad (or closes from T0), F2 and F8 open lookups, and
        ' F12 cancels.
        Select Case (e.KeyCode)

            Case Keys.Enter

                Select Case ImePolja
                    Case "T0"
                        ' Accepts at most four characters, so a year such as 2012 builds putD as
                        ' strDIR & "\Magacinsko2012.mdb".
                        If StojiNaTB.Text = "" Or Len(StojiNaTB.Text) > 4 Then
                            StojiNaTB.Focus()
                            Return
                        End If
                        ' Once a year has been opened in this session, only that same year is
                        ' accepted again.
                        If Godina <> 0 Then
                            If Val(T0.Text) <> Godina Then
                                MsgBox("VEC STE PRIJAVILI GODINU !", MsgBoxStyle.Information, "Obavestenje")
                                Return
                            End If
                        End If

                        putD = strDIR + "\Magacinsko" & Val(T0.Text) & ".mdb"
                        If System.IO.File.Exists(putD) = False Then
                            MsgBox("Ne posotoji baza podataka za zadatu godinu !", MsgBoxStyle.Information, "Obavestenje")
                            Return
                        End If
                        ' The database is opened only for the first year accepted, with XX held at
                        ' 0 during OtvoriBazu and set to 1 afterwards. Years below 2007 or above
                        ' 2030 return after Godina is set and the file is opened, but before
                        ' vlngGODINA is set and before focus leaves T0.
                        If Godina = 0 Then
                            Godina = Val(T0.Text)
                            XX = 0
                            OtvoriBazu()
                            XX = 1
                            If Val(T0.Text) < 2007 Then Return
                            If Val(T0.Text) > 2030 Then Return
                            vlngGODINA = Val(T0.Text) - 2000
                        End If


                        Skok(StojiNaTB)
                        ListBox1.Enabled = False
                    Case "T1"
                        ' Typing greska as the user name does not sign in; it runs
                        ' RekonstrukcijaBaze on the open file with putD & ".COPY" as the second
                        ' path and then closes the form.
                        If T1.Text = "greska" Then
                            'popravka baze
                            Me.Cursor = Cursors.WaitCursor
                            Me.lblHELP.Text = " P O P R A V K A      B A Z E"
                            Me.lblHELP.ForeColor = Color.Red
                            Me.Refresh()

                            sseg1 = putD
                            putAtest2 = putD + ".COPY"

                            Me.Cursor = Cursors.WaitCursor
                            RekonstrukcijaBaze(sseg1, putAtest2)
                            Me.Cursor = Cursors.Default

                            MsgBox("Zavrsen proces")
                            Me.Close()


                            Return
                        End If
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                            Return
                        End If
                        Skok(StojiNaTB)
                    Case "T2"
                        If StojiNaTB.Text = "" Then
                            StojiNaTB.Focus()
                        Else
                            Prov()
                        End If
                    Case "T3"
                        If StojiNaTB.Text = "" Then
                            Exit Sub
                        End If
                        ' Val turns the text into a number before CInt, so "12abc" looks up code
                        ' 12 and non-numeric text looks up code 0.
                        strSQL = "SELECT * FROM MatFirma WHERE Sifra= " & CInt(Val(T3.Text)) & ""

                        CitajTabelu(myTable1, strSQL, " ")
                        BrojRedova = BrojRedovaW
                        ' An unknown firm code leaves focus in T3 with nothing changed.
                        If BrojRedova = 0 Then Exit Sub
                        Red1 = RedW

                        T3.Text = Red1("Sifra")
                        lblFirma.Text = Red1("Naziv")

                        vlngSIFRA_FIRME = Red1("Sifra")
                        vlngSifarnik = Red1("Sifarnik")
                        vstrPDV_FIRME = Red1("PDV")
                        vstrIME_FIRME = Red1("Naziv")

                        PutDoAtesta = Red1("Opis")    'Atesti
                        ' The firm's Opis replaces the attest path only when its trimmed text is
                        ' longer than one character; otherwise putAtest1 keeps the value set in
                        ' PrikazBaza.
                        If Len(Trim(PutDoAtesta)) > 1 Then
                            putAtest1 = PutDoAtesta & "\Atest"
                        End If
                        NovGodina.Enabled = False
                        cmdKorisnik.Enabled = False
                        Skok(StojiNaTB)
                    Case "T4"
                        ' Zero or non-numeric input is ignored; ObjekatMag is given the firm
                        ' chosen in T3, and the code continues only when Prijava is nonzero, then
                        ' reads RedW for the code and name.
                        If Val(T4.Text) = 0 Then Return
                        ObjekatMag(vlngSIFRA_FIRME, Val(T4.Text))

                        If Prijava = 0 Then Return
                        T4.Text = RedW("Sifra")
                        lblObjekat.Text = RedW("Naziv")
                        T4.Enabled = False
                        cmdOK.Enabled = True
                        cmdOK.Focus()
                    Case Else
                        Skok(StojiNaTB)
                End Select
            Case Keys.Escape


                Select Case ImePolja
                    Case "T0"
                        Me.Close()
                    Case Else
                        Nazad(StojiNaTB)
                End Select

            Case Keys.F1
                Select Case ImePolja

                    ' String range test: with PosTex set to "T4" in the Activated handler, names
                    ' "T0" to "T4" compare inside the range, so every box matches.
                    Case "T0" To PosTex


                End Select

            Case Keys.F2
                ' vintIndexTB keeps the box that asked for the lookup, so focus can return to it
                ' after the dialog closes.
                vintIndexTB = StojiNaTB

                Select Case ImePolja

                    Case "T3"
                        vintIndexTB = StojiNaTB
                        Call TRAZI(e)
                    Case "T4"
                        vintIndexTB = StojiNaTB
                        Call TRAZI(e)

                End Select

                ' Reselects and highlights the text that the lookup may have just written into the
                ' box.
                Call T1_Enter(StojiNaTB, e)


            Case Keys.F8
                vintIndexTB = StojiNaTB

                Select Case ImePolja
                    Case "T3"
                        frmMatFirma.ShowDialog()
                    Case "T4"
                        frmMatRac.ShowDialog()
                End Select

                vintIndexTB.Focus()


            Case Keys.F10
                MsgBox("Taster F10 za sada nema funkciju !", MsgBoxStyle.Information, "Obavestenje")
            Case Keys.F12

                Select Case ImePolja

                    Case "T0" To PosTex

                        Call cmdOdustani_Click(cmdOdustani, New System.EventArgs())

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Every box highlights its whole text on entry and turns yellow; T1_Leave turns it white
    ''' again.
    ''' </summary>
    Private Sub T1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Enter, T1.Enter, T2.Enter, T3.Enter, T4.Enter
        StojiNaTB = sender

        StojiNaTB.Select(0, Len(StojiNaTB.Text))
        StojiNaTB.BackColor = Color.Yellow

        ' On the first entry into T3, Uzmi loads or creates this computer's Parametri row, and its
        ' Firma and Objekat prefill T3 and T4.
        If PrviPut = True Then
            If StojiNaTB.Name = "T3" Then
                Uzmi()
                T3.Text = Red1("Firma")
                T4.Text = Red1("Objekat")
                PrviPut = False
            End If
        End If
        StojiNaTB.Focus()
    End Sub

    ''' <summary>
    ''' Looks up Parametri by computer name. If no row exists, it adds one with defaults (firm 1,
    ''' object 100, year 2007) and writes it through myAdapter.Update, so Red1 always ends up
    ''' holding a row for this computer.
    ''' </summary>
    Private Sub Uzmi()
        Param = ComputerName
        Dim myTable1 As New DataTable
        ' Single quotes are doubled so a name containing an apostrophe stays inside the SQL string
        ' literal.
        strSQL = "SELECT * FROM Parametri WHERE Parametar ='" & Replace(Param, "'", "''") & "'"
        CitajTabelu(myTable1, strSQL, " ")
        BrojRedova = BrojRedovaW
        Red1 = RedW
        NovRed = myTable1.NewRow
        If BrojRedova = 0 Then
            NovRed("Parametar") = Param
            NovRed("Firma") = 1
            NovRed("Objekat") = 100
            NovRed("Godina") = 2007
            NovRed("Korisnik") = " "
            NovRed("P1") = 1
            NovRed("P2") = ComputerName
            NovRed("P3") = " "
            NovRed("P4") = " "
            NovRed("P5") = " "
            myTable1.Rows.Add(NovRed)
            myAdapter.Update(myTable1)
            Red1 = NovRed
        End If

    End Sub

    ''' <summary>
    ''' Checks the user name in EVRILIXUser, then compares the typed password with Lozinka. An
    ''' unknown name clears T1 and disables T2, a wrong password clears only T2, and success stores
    ''' the level and user name and enables NovGodina and cmdKorisnik.
    ''' </summary>
    Private Sub Prov()
        Dim myTable1 As New DataTable
        strSQL = "SELECT * FROM EVRILIXUser WHERE Korisnik = '" & Replace(T1.Text, "'", "''") & "'"
        CitajTabelu(myTable1, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova = 0 Then
            MsgBox("Neispravno korisnicko ime", MsgBoxStyle.Information, "EVRILIX")
            T1.Text = ""
            T1.Enabled = True
            T1.Focus()
            T2.Enabled = False
        Else
            Red1 = RedW
            If T2.Text <> Red1("Lozinka") Then
                MsgBox("Neispravna lozinka", MsgBoxStyle.Information, "EVRILIX")
                T2.Text = ""
                T2.Focus()
            Else
                vbytNIVO = Red1("Nivo")
                vstrKORISNIK = T1.Text
                Skok(StojiNaTB)
                NovGodina.Enabled = True
                cmdKorisnik.Enabled = True
            End If
        End If
    End Sub
    Private Sub T1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles T0.Leave, T1.Leave, T2.Leave, T3.Leave, T4.Leave
        StojiNaTB.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Reads this computer's Parametri row again (Param was set by Uzmi on the first T3 entry),
    ''' overwrites it with the current firm, object and full year (vlngGODINA 12 is stored as 2012),
    ''' saves it and closes, so the next sign-in starts from these values.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim myTable1 As New DataTable
        strSQL = "SELECT * FROM Parametri WHERE Parametar ='" & Replace(Param, "'", "''") & "'"
        CitajTabelu(myTable1, strSQL, " ")
        BrojRedova = BrojRedovaW

        Red1 = RedW
        Red1("Parametar") = Param
        Red1("Firma") = vlngSIFRA_FIRME
        Red1("Objekat") = vlngSIFRA_RAC
        Red1("Godina") = vlngGODINA + 2000
        Red1("Korisnik") = " "
        Red1("P1") = " "
        Red1("P2") = ComputerName
        Red1("P3") = " "
        Red1("P4") = " "
        Red1("P5") = " "

        myAdapter.Update(myTable1)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Double-clicking T0 runs the same lookup as F2, but TRAZI only acts for T3 and T4.
    ''' </summary>
    Private Sub T7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles T0.MouseDoubleClick

        vintIndexTB = StojiNaTB
        StojiNaTB = sender
        ImePolja = StojiNaTB.Name

        TRAZI(e)

    End Sub

    ''' <summary>
    ''' Sets the shared inputs read by frmGridF2 (query, sort column, firm filter) and clears
    ''' IzabranaSifra first, so closing the grid without a choice leaves the box unchanged.
    ''' </summary>
    Private Sub TRAZI(ByVal e As EventArgs)

        Select Case ImePolja
            Case "T3"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = ""
                strSQL = "SELECT Sifra, Naziv, Mesto FROM MatFirma"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If

            Case "T4"
                IzabranaSifra = ""
                strRedosled = "Naziv"
                FirmaDod = vlngSIFRA_FIRME
                strSQL = "SELECT Sifra, Naziv, VRac FROM MatRac"
                frmGridF2.ShowDialog()
                If Len(IzabranaSifra) > 0 Then
                    StojiNaTB.Text = IzabranaSifra
                End If
        End Select
    End Sub
    Private Sub NovGodina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NovGodina.Click

        Dim tablename(50) As String
        ' The year is incremented before the checks below, so T0 already shows the new year even
        ' when the method exits early.
        T0.Text = Val(T0.Text) + 1
        ' kreiranje imena novog HD 
        If strDIR = "" Then
            MsgBox("NESTO NE VALJA U PUTU DO BAZE PODATAKA !", MsgBoxStyle.Information, "Obavestenje")
            Exit Sub
        End If
        putDn = strDIR + "\Magacinsko" & Val(T0.Text) & ".mdb"
        ' Refuses to overwrite an existing year; this check also keeps File.Copy from failing on
        ' an existing target.
        If System.IO.File.Exists(putDn) = True Then
            MsgBox("GODINA koju zelite da otvorite VEC POSTOJI !", MsgBoxStyle.Information, "Obavestenje")
            Exit Sub
        End If

        System.IO.File.Copy(putD, putDn)

        ' The current connection is closed before putD is switched to the copy and OtvoriBazu
        ' runs, so the DELETE statements below go through cnADONet1 against the new file.
        cnADONet1.Close()
        cnADONet1.Dispose()

        'Votvori novu kopiju
        putD = putDn
        OtvoriBazu()
        'Isprazniti bazu
        Dim i As Integer
        tablename(1) = "MagOst"
        tablename(2) = "MagPri"
        tablename(3) = "MagOtp"
        tablename(4) = "MagKartica"
        tablename(5) = "MagCene"
        tablename(6) = "MagStanje"
        tablename(7) = "MagRezervacije"
        tablename(8) = "MagTre"
        tablename(9) = "RobPredRac"
        ' Stops at the first empty slot, so with nine names filled in it runs nine deletes. Each
        ' one removes all rows but keeps the table.
        For i = 1 To 50
            Dim sSQL As String
            sSQL = "DELETE * FROM " & tablename(i)
            If tablename(i) = "" Then Exit For
            mySelectComand.CommandText = sSQL
            mySelectComand.Connection = cnADONet1
            Razno = mySelectComand.ExecuteNonQuery()
        Next i

        MsgBox("GODINA JE OTVORENA.PONOVO SE PRIJAVI.", MsgBoxStyle.Information, "Obavestenje")
        ' Clearing XX and Godina and closing the form forces a fresh sign-in against the new year.
        XX = 0
        Godina = 0
        cnADONet1.Close()
        cnADONet1.Dispose()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Draws CAP raised on green when Caps Lock is on and sunken on red when it is off; NUM is
    ''' shown raised only while Num Lock is on.
    ''' </summary>
    Private Sub ProveriLockKeys()
        If My.Computer.Keyboard.CapsLock Then
            CapsLock.Text = "CAP"
            CapsLock.BorderStyle = Border3DStyle.Raised
            CapsLock.BackColor = System.Drawing.Color.Green
        Else
            CapsLock.Text = "CAP"
            CapsLock.BorderStyle = Border3DStyle.Sunken
            CapsLock.BackColor = System.Drawing.Color.Red
        End If

        If My.Computer.Keyboard.NumLock Then
            numLock.Text = "NUM"
            numLock.BorderStyle = Border3DStyle.Raised
        Else
            numLock.Text = ""
            numLock.BorderStyle = Border3DStyle.Sunken
        End If
    End Sub
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, Me.KeyDown, Me.KeyDown, Me.KeyDown, T0.KeyDown, T1.KeyDown, T2.KeyDown, T3.KeyDown, T4.KeyDown, cmdOK.KeyDown
        If e.KeyCode = Keys.CapsLock Or e.KeyCode = Keys.NumLock Then
            ProveriLockKeys()
        End If
    End Sub

    ''' <summary>
    ''' Picking a year copies it into T0 and returns focus there, ready for Enter.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        If ListBox1.SelectedIndex <> -1 Then
            T0.Text = ListBox1.SelectedItem.ToString
        End If

        T0.Focus()

    End Sub

    ''' <summary>
    ''' Builds the year list from the folder named on the first line of EVRILIX2005.TXT. It also
    ''' derives the default attest folder from that path, then leaves the newest year in T0.
    ''' </summary>
    Private Sub PrikazBaza()
        Dim i As Integer = 0
        Dim ipos As Integer
        Dim redosled As Integer
        Dim startputphys As String
        Dim ptablename As String
        Dim pext As String
        Dim strip As String
        Dim item As String
        Dim reader As System.IO.StreamReader
        Dim dirs As Array
        Dim tempItem As String

        startputphys = System.IO.Directory.GetCurrentDirectory
        strip = startputphys & "\EVRILIX2005.TXT"

        If Not System.IO.File.Exists(strip) Then
            MsgBox("Ne posotoji PUTOKAZ DO BAZE ! " & strip, MsgBoxStyle.Information, "Obavestenje")
            Me.Close()
            Exit Sub
        End If

        reader = New System.IO.StreamReader(strip)

        strDIR = reader.ReadLine
        reader.Close()
        Me.TSPut.Text = strDIR
        pext = ".mdb"
        ptablename = IO.Path.DirectorySeparatorChar & "Magacinsko"

        dirs = System.IO.Directory.GetFileSystemEntries(strDIR)

        ipos = strDIR.LastIndexOf(IO.Path.DirectorySeparatorChar)
        ' ipos is the zero-based index of the last separator, so Mid keeps everything before it:
        ' "C:\Data\Mag" gives ipos 7, "C:\Data" and then "C:\Data\Atest".
        putAtest1 = Mid(strDIR, 1, ipos) & "\Atest"

        Me.ListBox1.Items.Clear()
        ' Print names of all files using in directory only (no path above it).  
        Me.ListBox1.Sorted = True

        For Each item In dirs
            ' Matches only the lower-case or all-upper-case spellings of the extension and of the
            ' file name prefix.
            If item.Contains(pext) Or item.Contains(pext.ToUpper) Then
                If item.Contains(ptablename) Or item.Contains(ptablename.ToUpper) Then
                    ' The four characters before ".mdb" hold the year: a path of length L ending
                    ' "2012.mdb" has that text starting at position L-7, which is where Mid reads
                    ' 4 characters.
                    ipos = item.Length
                    ipos = ipos - 7
                    item = Mid(item, ipos, 4)

                    If IsNumeric(item) Then
                        Me.ListBox1.Items.Add(item)
                    End If
                End If
            End If

        Next

        'sortiraj u opadajucem smeru
        Me.ListBox1.Sorted = False
        ' Sorting is switched off and the ascending list is reversed in place by swapping item i
        ' with item Count-1-i until the two indexes meet; for example 2009, 2010, 2011 becomes
        ' 2011, 2010, 2009.
        redosled = 0
        For i = 0 To ListBox1.Items.Count - 1
            If (ListBox1.Items.Count - 1 - redosled) <= redosled Then Exit For
            tempItem = ListBox1.Items(ListBox1.Items.Count - 1 - redosled)
            ListBox1.Items(ListBox1.Items.Count - 1 - redosled) = ListBox1.Items(redosled)
            ListBox1.Items(redosled) = tempItem
            redosled = redosled + 1
        Next

        If ListBox1.Items.Count > 0 Then T0.Text = ListBox1.Items(0)

    End Sub

    Private Sub cmdKorisnik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKorisnik.Click
        frmEVRILIXKorisnik.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sets the user's short date format to M/d/yyyy through SetLocaleInfo when it differs, then,
    ''' if the thread culture is not en-US, switches this thread to en-US with user overrides
    ''' allowed and loads and activates the keyboard layout named by LayoutID.
    ''' </summary>
    Public Sub ChangeSystemShortDateFormat()
        Dim regionalFormat As String = "M/d/yyyy"
        'Change the system date format to "M/d/yyyy"

        ' We retrieve the system default LCID, which will
        ' be determined by the language of Windows XP
        Dim LCID As Integer = GetSystemDefaultLCID()

        ' We retrieve the system short date format and store
        ' it in a local variable, so we can check if the
        ' modification is needed
        Dim sDateFormat As String = _
            GetUserLocaleInfo(LCID, LOCALE_SSHORTDATE)

        ' If the actual system date format is not "M/d/yyyy",
        ' we change it to "M/d/yyyy". If it's already
        ' "M/d/yyyy", we don't make any change
        If sDateFormat <> regionalFormat Then
            Call SetLocaleInfo(LCID, LOCALE_SSHORTDATE, regionalFormat)
        End If

        ' Removes a cultural bug that can affect the data format

        Dim cultureName As String = _
            System.Threading.Thread.CurrentThread.CurrentCulture.ToString

        If cultureName <> "en-US" Then

            'Two ways are allowed, set language, keyboard or both.

            '===> to set language
            System.Threading.Thread.CurrentThread.CurrentCulture = _
                New System.Globalization.CultureInfo("en-US", True)

            '===> to set keyboard
            Dim LayoutID As String
            LayoutID = "00000409"
            Call LoadKeyboardLayout(LayoutID, KLF_ACTIVATE)

        End If
    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed.
    ''' </summary>
    Private Sub frmPrijava_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub cmdOdustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOdustani.Click
        Me.Close()
    End Sub
End Class
