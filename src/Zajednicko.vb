' Shared state and helpers for a Windows Forms program that works on a Jet/Access database through
' OleDb. One global connection is opened, tables are read into DataTables, code tables are looked
' up into public fields, and stock and price rows in MagCene are kept up to date. The readers
' (CitajTabelu and its 1, M, C and P variants) each build an adapter and a command builder on
' cnADONet1, fill the caller's table, and publish the row count and first row in their own pair of
' globals. The lookups such as ArtCit or KontoCit copy those values into output fields. Stock
' changes run through IzmenaLagera: CitajCenu first, then DodajCenu or OduzmiCenu, all sharing
' rstC, myTableC, myAdapterC and the record c, so the read must come before the write.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine


Module Zajednicko


    Public TipkeUnos As String = "ENTER=Napred ESC=Nazad F2=Nalazenje F6=mod 'Ispravka i Brisanje' F8=Nov "
    Public TipkeIspravka As String = "ENTER=Napred ESC=Nazad F2=Nalazenje F5=mod 'Unos i pregled' F8=Nov PageUP=Gore PageDown=Dole F11=Brisanje "
    ''' <summary>
    ''' Each reader routine replaces one of these adapters on every call. DodajCenu and OduzmiCenu
    ''' save through myAdapterC and FizickiUpis through myAdapter1, so those fields must still hold
    ''' the adapter that filled the table being saved.
    ''' </summary>
    Public myAdapter, myAdapter1, myAdapterC, myAdapterM As OleDbDataAdapter   'ADAPTER MI POMAÛE PRI POVEZIVANJU SA BAZOM I REFRESH SVEGA
    ''' <summary>
    ''' This field holds only the builder from the most recent reader call.
    ''' </summary>
    Public oleCB As OleDbCommandBuilder   'POZIV KOMANDE ZA AUTOMATSKO AÅURIRANJE BAZE
    Public Dr As OleDbDataReader
    ''' <summary>
    ''' The single connection used by every reader; OtvoriBazu opens it, and RekonstrukcijaBaze
    ''' closes and disposes it before reopening.
    ''' </summary>
    Public cnADONet1 As New OleDbConnection
    Public mySelectComand As New OleDbCommand
    ''' <summary>
    ''' Skok, Nazad, SkokS, NazadS, SkokD, BrisiFormu, Najveca and Izgled all work on the controls
    ''' of this form, so callers must point it at the active form first.
    ''' </summary>
    Public NazivForme As New Form
    Public StojiNaTB As New TextBox
    ''' <summary>
    ''' Skok, Skokf, Nazad and SkokD store the box they move to here. GetNextControl returns a
    ''' Control, so the neighbouring control in tab order must be a TextBox or this assignment
    ''' throws.
    ''' </summary>
    Public SkociNaTB As New TextBox
    Public StojiNaKB As New ComboBox
    Public SkociNaKB As New ComboBox
    Public myDataSet As New DataSet
    Public ComputerName As String
    Public vstrCONNECTION_STRING As String
    Public putD, strDIR As String
    Public strSQL As String  'deklaracija mom SQL upitu na tabele
    Public strSQLc As String  'deklaracija mom SQL upitu na tabele
    Public Red As DataRow
    Private myTableC As New DataTable
    Public NovRed As DataRow
    Public rstC As DataRow
    Public Ee As DataGridViewCellEventArgs
    Private BrojRedova As Integer
    ''' <summary>
    ''' Count and first row of the last CitajTabelu or CitajTabeluP call. When the count is zero,
    ''' RedW is left as it was, so it can still hold a row from an earlier query.
    ''' </summary>
    Public BrojRedovaW As Integer
    Public NajRB As Integer
    Public RedW As DataRow
    ''' <summary>
    ''' The same pair, filled by CitajTabelu1.
    ''' </summary>
    Public BrojRedovaW1 As Integer
    Public RedW1 As DataRow
    ''' <summary>
    ''' The same pair, filled by CitajTabeluC; CitajCenu copies RedWc into rstC.
    ''' </summary>
    Public BrojRedovaWc As Integer
    Public RedWc As DataRow
    ''' <summary>
    ''' The same pair, filled by CitajTabeluM.
    ''' </summary>
    Public RedWM As DataRow
    Public BrojRedovaWM As Integer
    Public Godina As Integer
    Public CommonDialog1Print As New PrintDialog
    Public vstrKORISNIK As String
    Public vbytNIVO As Byte
    Public Razno As Integer
    Public PosTex, ImePolja As String
    Public IdiNaTxt, vintIndexTB, PosTxt As TextBox
    Public ImeLabele As String
    Public cTb1 As Control
    Public SadrzajCelije, IzabranaSifra, FirmaDod As String
    Public KojiBotton As String = " "
    ''' <summary>
    ''' TbCit uses indexes 1 to 4: po gets the four tax codes of the MatTb row and pp the rate found
    ''' for each. A code with no MatPoreza row leaves its pp entry at the earlier value.
    ''' </summary>
    Public po(4) As Double
    Public pp(4) As Double
    Public strRedosled As String
    Public strCeliBrojevi As String
    Public strUslov As String
    Public reportG As New ReportDocument
    Public vlngSIFRA_RAC As Integer
    Public vlngSIFRA_FIRME As Integer
    Public vstrPDV_FIRME As String
    Public vstrIME_FIRME As String
    Public vstrIME_RAC As String
    Public TipFakture, Magacin, TipObjekta As Integer
    Public DugmeUGridu As Boolean = False
    Public Vd As Long
    Public ZadatBroj As Long
    Public PaziMag As Long
    Public PaziKonto As String
    Public KojiMag As Byte
    Public Konto, KontoStari, Konto_mag, Konto_bla, PKonto_bla, VdBlagajna, vRacInd1, Konto_mag1 As String
    Public vstrCENA_RAC As String
    Public vlngSifarnik As Long
    Public vlngGODINA As Integer
    Public vTabela, vTabelaP As String
    Public TipK, TipKL As Integer
    Public PredlozenBroj As Integer
    Public vBrojDokumenta As Integer
    Public vBrojNaloga As Integer
    Public vSifBlag As Integer
    Public PromenaDokumenta As String = "Ovaj broj dokumenta je vec neko zauzeo VAS sam promenio u drugi  !"
    Public vIspravkaGrid As Boolean
    Public inde As Integer
    Public Param As String
    Public XX As Integer
    Public Greska As Boolean
    Public Gre As Integer
    Public Pravo As String
    ''' <summary>
    ''' Input and outputs of the *Cit lookups. The caller puts the code in strSifra_cit; each lookup
    ''' then sets booPostoji_cit, and strNaziv_cit gets the Ne postoji text when no row matches.
    ''' </summary>
    Public strSifra_cit, strNaziv_cit As String
    Public booPostoji_cit As Boolean
    Public strIndikator_cit As String
    Public vIndAnal As Byte
    Public vIndAnalv As Byte
    Public strMesto_cit As String
    Public vstrPDV_KOMITENTA As String
    Public strPIB_cit As String
    Public vstrJm As String
    Public vintTb As Integer
    Public vintTip As Integer
    Public vintIndikator As Integer
    Public vdouTaksa As Double
    Public PiceHrana As Integer
    Public PlanskaCena As Double
    Public vTezina As Double
    Public Zpp As Double
    Public NasForm, NazRep As String
    Public PromDok, StampaIzGrida, Stanje As Boolean
    Public Prijava As Integer
    Public KontoKartica, PKKartica As String
    Public SifraAnalitike, StanjeK As Integer
    Public Ispravno As Boolean
    Public PozivaneSife As String
    Public AtestBrDok, SifraKupac As Integer
    'ÈitajÈenje za cene
    Public Structure Cene
        ''' <summary>
        ''' Firma through SifArtikla are the seven values CitajCenu matches in MagCene, so each
        ''' combination has its own row. CitajCenuSve matches only Firma, Magacin, Konto and
        ''' SifArtikla.
        ''' </summary>
        Public Firma As Integer
        Public Magacin As Integer
        Public Konto As Integer
        Public RegalnoMesto As String
        Public GODINA As Integer
        Public BROJNABAVKE As Integer
        Public SifArtikla As String
        ''' <summary>
        ''' DodajCenu copies DatVeliko and CenaVeliko into the row only when Postoji is True and
        ''' this date is not older than the stored one.
        ''' </summary>
        Public DatVeliko As Date
        Public CenaVeliko As Double
        Public MarzaVeliko As Double
        Public Ztv As Double
        ''' <summary>
        ''' Ztv, Ulaz, Izlaz, Dug, Pot and MarzaIznos are amounts of one movement, not totals:
        ''' DodajCenu adds them to the row and OduzmiCenu subtracts them.
        ''' </summary>
        Public Ulaz As Double
        Public Izlaz As Double
        Public Dug As Double
        Public Pot As Double
        Public NabCena As Double
        ''' <summary>
        ''' DodajCenu overwrites the stored Bpos, Imar, Omar, Sifarnik and Korisnik with these
        ''' values.
        ''' </summary>
        Public Bpos As Short
        Public Imar As Double
        Public Omar As Double
        Public MarzaIznos As Double
        Public Sifarnik As Short
        Public Korisnik As String
        ''' <summary>
        ''' Novi is set by CitajCenu when no row matched, which makes DodajCenu fill the key and add
        ''' the row.
        ''' </summary>
        Public Postoji As Boolean
        Public Novi As Boolean
    End Structure
    '__________________
    Public c, c_Stari, c_Novi As Cene
    Public c_Stari1, c_Novi1 As Cene
    ''' <summary>
    ''' CitajCenu sets vStanje, vCena and vMarza for one MagCene row; CitajCenuSve sets vStanjeSve,
    ''' the stock summed over all rows of the article.
    ''' </summary>
    Public vStanje, vStanjeSve, vCena, vMarza As Double
    Public vIos As Integer
    ''' <summary>
    ''' MagCit sets this to True when the warehouse's Ind1 is PN, and CitajCenu then returns NabCena
    ''' instead of CenaVeliko.
    ''' </summary>
    Public vNabavnaCena As Boolean
    Public dd, mm, gg As String
    ''' <summary>
    ''' True only after OtvoriBazu opened the connection. While it is False, CitajCenu returns zeros
    ''' and DodajCenu and OduzmiCenu change nothing.
    ''' </summary>
    Public Lager As Boolean
    Public Tabela As String
    Public Mag As Boolean
    Public vNalog As Integer
    ''' <summary>
    ''' Builds the Jet 4.0 connection string from the file path in putD and opens the shared
    ''' connection. On failure it shows the message and sets Lager to False, which turns the stock
    ''' routines off.
    ''' </summary>
    Public Sub OtvoriBazu()     'ovo sam napisao i vadio samo za OLDB okruzenje
        vstrCONNECTION_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & putD & ";Mode=Read|Write"
        Try
            cnADONet1.ConnectionString = vstrCONNECTION_STRING
            cnADONet1.Open()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Lager = False
            Exit Sub
        End Try
        Lager = True
    End Sub

    ''' <summary>
    ''' Frees the database file by closing the shared connection, keeps a copy, compacts the file
    ''' through up to three attempts and reopens it with OtvoriBazu.
    ''' </summary>
    Public Sub RekonstrukcijaBaze(ByVal putStara As String, ByVal putNova As String)
        cnADONet1.Close()
        cnADONet1.Dispose()

        ' The copy name drops the last four characters of the path (the extension, for a name like
        ' base.mdb) and adds an underscore and the current time as yyyyMMddhhmmss, so the copy has
        ' no extension. File.Copy without overwrite throws if a file of that name already exists.
        System.IO.File.Copy(putStara, Mid(putStara, 1, Len(putStara) - 4) & "_" & Format(Now, "yyyyMMddhhmmss"))
        PrviPokusajPopravke(putStara, putNova)
        OtvoriBazu()

    End Sub

    ''' <summary>
    ''' First of three compaction attempts. The DAO engine writes a compacted copy to Nova; any
    ''' exception, including one from Kill or Rename, hands the same two paths to
    ''' DrugiPokusajPopravke.
    ''' </summary>
    Public Sub PrviPokusajPopravke(ByVal Stara As String, ByVal Nova As String)

        Dim vDBe As Object

        Try
            ' A late-bound call through Object, which needs Option Strict Off; CreateObject throws
            ' when that COM class is not registered.
            vDBe = CreateObject("DAO.DBEngine.36")

            vDBe.CompactDatabase(Stara, Nova)
            vDBe = Nothing

            ' This runs only after compaction succeeded: the original is deleted and the compacted
            ' file takes its name, so callers keep the same path.
            Kill(Stara)
            Rename(Nova, Stara)
        Catch ex As Exception
            MsgBox("Probacu u drugom koraku da rekontstuisem " & ex.Message, , "Jet OLEDB.4.O")
            DrugiPokusajPopravke(Stara, Nova)
        End Try

    End Sub
    ''' <summary>
    ''' Second attempt, through the JRO engine with the ACE 12.0 provider named in both the source
    ''' and target strings. A failure passes on to TreciPokusajPopravke.
    ''' </summary>
    Public Sub DrugiPokusajPopravke(ByVal Stara As String, ByVal Nova As String)

        Dim vDBe As Object

        Try
            vDBe = CreateObject("JRO.JetEngine")

            vDBe.CompactDatabase("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Stara & ";Jet OLEDB:Engine Type=5", "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Nova & ";Jet OLEDB:Engine Type=5")

            Kill(Stara)
            Rename(Nova, Stara)


        Catch ex As Exception
            MsgBox("Probacu u trecem koraku da rekontstuisem " & ex.Message, , "GRESKA !")
            TreciPokusajPopravke(Stara, Nova)
        End Try

    End Sub
    ''' <summary>
    ''' Last attempt, the same JRO call with the Jet 4.0 provider. A failure here only shows a
    ''' message, and nothing further is tried.
    ''' </summary>
    Public Sub TreciPokusajPopravke(ByVal Stara As String, ByVal Nova As String)

        Dim vDBe As Object

        Dim drugi As String

        Try
            vDBe = CreateObject("JRO.JetEngine")      'sam napisao za OLDB

            drugi = vDBe.ToString

            vDBe.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Stara & ";Jet OLEDB:Engine Type=5", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Nova & ";Jet OLEDB:Engine Type=5")

            Kill(Stara)
            Rename(Nova, Stara)
        Catch ex As Exception
            MsgBox("NIJE USPELA POPRAVKA " & ex.Message, , "Jet OLEDB.4.O")
        End Try

    End Sub
    ''' <summary>
    ''' Enter key: disables the current box, enables the next one in tab order, then moves focus
    ''' there. SelectNextControl skips disabled controls, so the next box must be enabled first;
    ''' with wrap True the search goes from the last control back to the first. The parameter hides
    ''' the module field of the same name.
    ''' </summary>
    Public Sub Skok(ByVal StojiNaTB As TextBox)      'kada pritisne enter za pelaznje na iduce polje
        StojiNaTB.Enabled = False
        SkociNaTB = NazivForme.GetNextControl(StojiNaTB, True)
        SkociNaTB.Enabled = True
        Dim b As Boolean
        b = NazivForme.SelectNextControl(StojiNaTB, True, True, True, False)     'resiipak zadatak
    End Sub
    ''' <summary>
    ''' Works like Skok but on the form passed in rather than NazivForme.
    ''' </summary>
    Public Sub Skokf(ByVal NazivForm As Form, ByVal StojiNaTB As TextBox)      'kada pritisne enter za pelaznje na iduce polje
        StojiNaTB.Enabled = False
        SkociNaTB = NazivForm.GetNextControl(StojiNaTB, True)
        SkociNaTB.Enabled = True
        Dim b As Boolean
        b = NazivForm.SelectNextControl(StojiNaTB, True, True, True, False)     'resiipak zadatak
    End Sub
    ''' <summary>
    ''' Esc key, the mirror of Skok: the previous control in tab order is enabled before the current
    ''' one is disabled and focus moves back.
    ''' </summary>
    Public Sub Nazad(ByVal StojiNaTB As TextBox)      'kada pritisne esc za izlazak
        SkociNaTB = NazivForme.GetNextControl(StojiNaTB, False)
        SkociNaTB.Enabled = True
        StojiNaTB.Enabled = False
        Dim b As Boolean
        b = NazivForme.SelectNextControl(StojiNaTB, False, True, True, False)     'resiipak zadatak
    End Sub
    ''' <summary>
    ''' Moves focus forward without enabling or disabling anything, so the target must already be
    ''' enabled.
    ''' </summary>
    Public Sub SkokS(ByVal StojiNaTB As TextBox)      'ovo za spustanje sa satrog za novi unos
        Dim b As Boolean
        b = NazivForme.SelectNextControl(StojiNaTB, True, True, True, False)
    End Sub
    ''' <summary>
    ''' Moves focus backward without enabling or disabling anything.
    ''' </summary>
    Public Sub NazadS(ByVal StojiNaTB As TextBox)      'kada pritisne esc za izlazak
        Dim b As Boolean
        b = NazivForme.SelectNextControl(StojiNaTB, False, True, True, False)     'resiipak zadatak
    End Sub

    ''' <summary>
    ''' Depends on text boxes named T plus a number, where the next box has the next number.
    ''' </summary>
    Public Sub SkokD(ByVal StojiNaTB As TextBox)      'kada u gridu pritisne enter za preskakivanje u iduce polje dodato zbog novog prepisiaj po T1 jer su prazna polja mala
        StojiNaTB.Enabled = False
        Dim Broj As Integer
        ' The digits after the first character, plus one. Example: from T7 it looks for T8.
        Broj = Val(Mid(StojiNaTB.Name, 2)) + 1
        ' Find with True also searches nested containers. It returns an empty array when no such
        ' box exists, and (0) then throws.
        SkociNaTB = CType(NazivForme.Controls.Find("T" & Broj, True)(0), TextBox)
        SkociNaTB.Enabled = True
        SkociNaTB.Focus()

    End Sub

    ''' <summary>
    ''' Clears the text of boxes directly on NazivForme whose TabIndex is at least OdPolja. Example:
    ''' OdPolja 5 clears TabIndex 5 and up and keeps 0 to 4.
    ''' </summary>
    Public Sub BrisiFormu(ByVal OdPolja As Integer)    'ova se pojavljuje kad udje u datom ispravka da brise formu' obrisace sve textove od T5 do kraja
        Dim BrojTekstova As Integer
        Dim I As Integer
        Dim BrKontrola As Integer
        BrKontrola = NazivForme.Controls.Count - 1  'brojac text boxova
        For I = BrKontrola To 0 Step -1
            Dim c As Control = NazivForme.Controls(I)
            ' This is an exact type test, so controls derived from TextBox are skipped. Boxes
            ' inside panels are not reached either, because only the form's own Controls
            ' collection is walked.
            If Not (c.GetType Is GetType(TextBox)) Then
            Else
                BrojTekstova = BrojTekstova + 1
                If c.TabIndex >= OdPolja Then
                    c.Text = ""
                End If

            End If
        Next I

    End Sub
    Public putAtest, putAtest1 As String
    ''' <summary>
    ''' Loads warehouse Sifra of company Firma from MatRac. A hit fills the current-warehouse
    ''' globals, sets Prijava to 1 and puts company, warehouse and year into the title of
    ''' frmMagacinsko. A miss sets Prijava to 0 and leaves the globals unchanged.
    ''' </summary>
    Public Sub ObjekatMag(ByVal Firma As Integer, ByVal Sifra As Integer)

        Dim MyTable As New DataTable
        Dim vv As String

        strSQL = "SELECT * FROM MatRac WHERE Firma = " & Firma & " AND Sifra = " & Sifra & ""
        CitajTabelu(MyTable, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova <> 0 Then
            vlngSIFRA_RAC = RedW("Sifra")
            vstrIME_RAC = RedW("Naziv")
            vstrCENA_RAC = RedW("Ind1")
            Magacin = RedW("Sifra")
            Konto = RedW("Vrac")   'ovo je konto magacina iz materijalnog         
            TipObjekta = RedW("Tip")
            Prijava = 1
            ' The title shows the year as 2000 plus the two-digit vlngGODINA.
            vv = "     Firma :   " & vstrIME_FIRME & "     Objekat :     " & vlngSIFRA_RAC & "       GODINA :    " & 2000 + vlngGODINA
            frmMagacinsko.Text = "  " & vv
        Else
            Prijava = 0
        End If
    End Sub

    Public GODINANABAVKE As Integer
    Public BROJNABAVKE As Integer
    Public REGALNOMESTO As String
    ''' <summary>
    ''' Core reader: creates an adapter for strSql on the shared connection with a command builder,
    ''' empties MyTable and fills it. The caller's table gets the rows, because a DataTable is
    ''' passed by reference even ByVal.
    ''' </summary>
    Public Sub CitajTabelu(ByVal MyTable As DataTable, ByVal strSql As String, ByVal Par As String)
        myAdapter = New OleDbDataAdapter(strSql, cnADONet1)
        oleCB = New OleDbCommandBuilder(myAdapter)
        ' RefreshSchema drops any insert, update or delete commands generated earlier, so they are
        ' rebuilt from this select.
        oleCB.RefreshSchema()
        MyTable.Clear()
        myAdapter.Fill(MyTable)
        ' On zero rows RedW keeps its old value, so callers must check BrojRedovaW before reading
        ' it.
        BrojRedovaW = MyTable.Rows.Count
        If BrojRedovaW > 0 Then
            RedW = MyTable.Rows(0)
        End If

    End Sub
    ''' <summary>
    ''' CitajTabelu for SQL whose values are passed as ? parameters, in order.
    ''' </summary>
    Public Sub CitajTabeluP(ByVal MyTable As DataTable, ByVal strSql As String, ByVal ParamArray Vrednosti() As Object)
        myAdapter = New OleDbDataAdapter(strSql, cnADONet1)
        For Each v In Vrednosti
            ' OleDb binds parameters by position and ignores the name. Example: CitajTabeluP(t,
            ' "SELECT * FROM MatVd WHERE Sifra = ?", 12) fills t with the rows whose Sifra is 12.
            myAdapter.SelectCommand.Parameters.AddWithValue("?", v)
        Next
        oleCB = New OleDbCommandBuilder(myAdapter)
        MyTable.Clear()
        myAdapter.Fill(MyTable)
        BrojRedovaW = MyTable.Rows.Count
        If BrojRedovaW > 0 Then
            RedW = MyTable.Rows(0)
        End If
    End Sub
    ''' <summary>
    ''' Variant with its own adapter and result pair, myAdapter1, BrojRedovaW1 and RedW1. Other
    ''' reads therefore do not replace the adapter that FizickiUpis saves through.
    ''' </summary>
    Public Sub CitajTabelu1(ByVal MyTable1 As DataTable, ByVal sSql As String, ByVal Par As String)
        myAdapter1 = New OleDbDataAdapter(sSql, cnADONet1)
        oleCB = New OleDbCommandBuilder(myAdapter1)
        oleCB.RefreshSchema()
        MyTable1.Clear()
        myAdapter1.Fill(MyTable1)
        BrojRedovaW1 = MyTable1.Rows.Count
        If BrojRedovaW1 > 0 Then
            RedW1 = MyTable1.Rows(0)
        End If

    End Sub
    ''' <summary>
    ''' Variant with its own adapter and result pair, myAdapterM, BrojRedovaWM and RedWM.
    ''' </summary>
    Public Sub CitajTabeluM(ByVal MyTableM As DataTable, ByVal sSql As String, ByVal Par As String)
        myAdapterM = New OleDbDataAdapter(sSql, cnADONet1)
        oleCB = New OleDbCommandBuilder(myAdapterM)
        oleCB.RefreshSchema()
        MyTableM.Clear()
        myAdapterM.Fill(MyTableM)
        BrojRedovaWM = MyTableM.Rows.Count
        If BrojRedovaWM > 0 Then
            RedWM = MyTableM.Rows(0)
        End If

    End Sub
    ''' <summary>
    ''' Variant used by CitajCenu. Names in Visual Basic ignore case, so the parameter MyTableC
    ''' hides the module field myTableC; CitajCenu passes that field, so both refer to the same
    ''' table.
    ''' </summary>
    Public Sub CitajTabeluC(ByVal MyTableC As DataTable, ByVal sSqlC As String, ByVal Par As String)
        myAdapterC = New OleDbDataAdapter(sSqlC, cnADONet1)

        oleCB = New OleDbCommandBuilder(myAdapterC)
        oleCB.RefreshSchema()
        MyTableC.Clear()
        myAdapterC.Fill(MyTableC)
        BrojRedovaWc = MyTableC.Rows.Count
        If BrojRedovaWc > 0 Then
            RedWc = MyTableC.Rows(0)
        End If
    End Sub
    Public Sub VdCit()
        Dim myTableVd As New DataTable

        ' CLng(Val()) keeps the value numeric in the SQL text. A hit copies Naziv and Indikator; a
        ' miss leaves strIndikator_cit at its previous value.
        strSQL = "SELECT * FROM MatVd WHERE Sifra= " & CLng(Val(strSifra_cit)) & ""
        CitajTabelu(myTableVd, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
        Else
            With RedW
                strNaziv_cit = .Item("Naziv")
                booPostoji_cit = True
                strIndikator_cit = .Item("Indikator")
            End With
        End If
    End Sub
    Public Sub VpCit()
        Dim myTableVp As New DataTable
        ' Same pattern as VdCit on MatVp, except that strIndikator_cit gets the KontoA column.
        strSQL = "SELECT * FROM MatVp WHERE Sifra= " & CLng(Val(strSifra_cit)) & ""
        CitajTabelu(myTableVp, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
        Else
            With RedW
                strNaziv_cit = .Item("Naziv")
                strIndikator_cit = .Item("KontoA")
                booPostoji_cit = True
            End With
        End If
    End Sub
    Public Sub MagCit()
        Dim MyTableMag As New DataTable

        ' Val makes non-numeric text 0, as in the other lookups.
        strSQL = "SELECT * FROM MatRac WHERE Firma  = " & CLng(Val(vlngSIFRA_FIRME)) & " And Sifra =" & CLng(Val(strSifra_cit)) & ""
        ' The warehouse is searched within the current company, vlngSIFRA_FIRME. A hit sets
        ' Konto_mag, vRacInd1 and vNabavnaCena.
        CitajTabelu(MyTableMag, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
        Else
            With RedW
                strNaziv_cit = .Item("Naziv")
                Konto_mag = .Item("Vrac")    'ovo je konto magacina
                vRacInd1 = .Item("Ind1")
                booPostoji_cit = True
                ' Ind1 equal to PN makes CitajCenu report NabCena; other values make it report
                ' CenaVeliko.
                If .Item("Ind1") = "PN" Then
                    vNabavnaCena = True
                Else
                    vNabavnaCena = False
                End If
            End With
        End If
    End Sub
    Public Sub KontoCit()
        Dim myTableK As New DataTable

        ' Account codes are text, so the code is quoted and single quotes are doubled. Example:
        ' 20'1 becomes '20''1'.
        strSQL = "SELECT * FROM MatKonto WHERE Sifra = '" & Replace(strSifra_cit, "'", "''") & "'"
        CitajTabelu(myTableK, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
            ' A miss also zeroes both flags, so values from the previously read account are not
            ' carried over.
            vIndAnal = 0
            vIndAnalv = 0
        Else
            With RedW
                strNaziv_cit = .Item("Naziv")
                booPostoji_cit = True
                vIndAnal = .Item("IndAnal")
                vIndAnalv = .Item("DinDev")
            End With
        End If
    End Sub
    Public Sub KomitentCit()
        Dim myTableM As New DataTable

        strSQL = "SELECT * FROM MatKomitent WHERE Sifra = " & CLng(Val(strSifra_cit)) & ""
        CitajTabelu(myTableM, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
            ' A miss sets the PDV flag to DA. strMesto_cit and strPIB_cit keep their earlier
            ' values.
            vstrPDV_KOMITENTA = "DA"
        Else
            With RedW
                strNaziv_cit = .Item("Naziv")
                booPostoji_cit = True
                strMesto_cit = .Item("Mesto")
                vstrPDV_KOMITENTA = .Item("PDV")
                strPIB_cit = .Item("PIB")
            End With
        End If
    End Sub
    Public Sub ArtCit()
        Dim myTableM As New DataTable

        ' Firma is filtered by vlngSifarnik, not by vlngSIFRA_FIRME, and the text code is quoted
        ' as in KontoCit.
        strSQL = "SELECT * FROM MatArtikla WHERE Firma  = " & CLng(Val(vlngSifarnik)) & " And Sifra ='" & Replace(strSifra_cit, "'", "''") & "'"
        CitajTabelu(myTableM, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
        Else
            With RedW
                strNaziv_cit = .Item("Naziv")
                booPostoji_cit = True
                vstrJm = .Item("Jm")
                ' These globals are numeric, so a DBNull in any of these columns makes its
                ' assignment throw.
                vintTb = .Item("Tb")
                vintTip = .Item("Tip")
                vintIndikator = .Item("Indikator")
                PiceHrana = .Item("IndikatorVA")
                vdouTaksa = .Item("Taksa")
                PlanskaCena = .Item("PlanskaCena")
                vTezina = .Item("Tezina")
            End With
        End If
    End Sub
    Public Sub TbCit()
        Dim myTableM As New DataTable
        Dim x As Integer

        strSQL = "SELECT * FROM MatTb WHERE Sifra = " & CLng(Val(strSifra_cit)) & ""
        CitajTabelu(myTableM, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
            vstrPDV_KOMITENTA = "DA"
        Else
            With RedW
                strNaziv_cit = .Item("Naziv")
                booPostoji_cit = True
                ' All four codes are copied out before the loop, because the loop's first query
                ' clears myTableM, which holds this MatTb row.
                po(1) = .Item("Por1")   'prva stree null i razne druge greske
                po(2) = .Item("Por2")
                po(3) = .Item("Por3")
                po(4) = .Item("Por4")
                Zpp = 0
                ' Zpp adds up only the rates that were found. Example: codes with rates 20 and 5,
                ' plus two codes with no MatPoreza row, give Zpp 25.
                For x = 1 To 4
                    strSQL = "SELECT * FROM MatPoreza WHERE Sifra = " & po(x) & ""
                    CitajTabelu(myTableM, strSQL, " ")
                    BrojRedova = BrojRedovaW
                    If BrojRedova > 0 Then

                        pp(x) = RedW.Item("StopaPoreza")
                        Zpp = Zpp + pp(x)
                    End If
                Next
            End With
        End If
    End Sub
    Public Sub BlagajnaCit()
        Dim MyTableM As New DataTable

        ' Uses CLng without Val, so non-numeric strSifra_cit throws an InvalidCastException here
        ' instead of becoming 0.
        strSQL = "SELECT * FROM MatBlagajna WHERE Firma  = " & CLng(Val(vlngSIFRA_FIRME)) & " And Sifra =" & CLng(strSifra_cit) & ""
        CitajTabelu(MyTableM, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
        Else
            With RedW
                strNaziv_cit = .Item("Naziv")
                Konto_bla = .Item("Konto")
                PKonto_bla = .Item("PKonto")
                VdBlagajna = .Item("Vd")
                booPostoji_cit = True
            End With
        End If
    End Sub

    Public Sub VozacCit(ByVal intSifraKupca As Integer)
        Dim MyTableM As New DataTable
        ' Matches on company, on the code in strSifra_cit and on the buyer passed in. A hit joins
        ' PrezimeIme, BrojLK and RegistracijaVozila with single spaces into strNaziv_cit.
        strSQL = "SELECT * FROM MatVozaca WHERE Firma  = " & CLng(Val(vlngSIFRA_FIRME)) & "  and SifraVozaca = " & CLng(Val(strSifra_cit)) & " and SifraKupca = " & CLng(Val(intSifraKupca)) & ""
        CitajTabelu(MyTableM, strSQL, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            strNaziv_cit = "Ne postoji !!!"
            booPostoji_cit = False
        Else
            With RedW
                strNaziv_cit = .Item("PrezimeIme") & " " & .Item("BrojLK") & " " & .Item("RegistracijaVozila")
                booPostoji_cit = True
            End With
        End If
    End Sub
    ''' <summary>
    ''' Prepares rstC for DodajCenu or OduzmiCenu: either the MagCene row for the full key in c, or
    ''' a new detached row when none exists. It also sets c.Novi and the reported stock, price and
    ''' margin.
    ''' </summary>
    Public Sub CitajCenu()
        If Mag = True Then Tabela = "MagCene"
        If Lager = True Then
            strSQLc = "SELECT * FROM MagCene WHERE Firma  = " & CLng(Val(c.Firma)) & " And Magacin =" & c.Magacin & " And Konto ='" & c.Konto & "' And RegalnoMesto ='" & Replace(c.RegalnoMesto, "'", "''") & "' And GODINA =" & c.GODINA & " And BROJNABAVKE =" & c.BROJNABAVKE & " And SifArtikla ='" & Replace(c.SifArtikla, "'", "''") & "'"
            CitajTabeluC(myTableC, strSQLc, " ")
            BrojRedova = BrojRedovaWc
            c.Novi = False

            If BrojRedova < 1 Then
                ' NewRow gives a row with the columns of the last fill that is not yet in the
                ' table. The counters start at zero so that the additions in DodajCenu work on
                ' numbers rather than DBNull.
                rstC = myTableC.NewRow
                With rstC
                    .Item("Ztv") = 0
                    .Item("Ulaz") = 0
                    .Item("Izlaz") = 0
                    .Item("Dug") = 0
                    .Item("Pot") = 0
                    .Item("NabCena") = 0
                    .Item("Bpos") = 0
                    .Item("Imar") = 0
                    .Item("Omar") = 0
                    .Item("MarzaIznos") = 0
                End With
                c.Novi = True
                vStanje = 0
                vCena = 0
                vMarza = 0

            Else
                rstC = RedWc
                ' Stock is Ulaz minus Izlaz rounded to three decimals. Example: Ulaz 12.3456 and
                ' Izlaz 2 give 10.346.
                vStanje = Math.Round(rstC.Item("Ulaz") - rstC.Item("Izlaz"), 3, MidpointRounding.AwayFromZero)
                If vNabavnaCena = True Then
                    vCena = rstC.Item("NabCena")
                Else
                    vCena = rstC.Item("CenaVeliko")
                End If
                vMarza = rstC.Item("MarzaVeliko")
            End If
        Else
            ' Without an open database the routine reports zero stock and price; vMarza is left as
            ' it was.
            vStanje = 0
            vCena = 0
        End If

    End Sub
    ''' <summary>
    ''' Sums stock for one article across all shelf places, years and purchase numbers, each row
    ''' rounded to three decimals. Example: rows 5 in / 2 out and 4 in / 4 out give 3.
    ''' </summary>
    Public Sub CitajCenuSve()
        Dim myTableCenaSve As New DataTable
        vStanjeSve = 0
        Dim I As Integer
        If Mag = True Then Tabela = "MagCene"
        strSQLc = "SELECT * FROM MagCene WHERE Firma  = " & CLng(Val(c.Firma)) & " And Magacin =" & c.Magacin & " And Konto ='" & c.Konto & "'  And SifArtikla ='" & Replace(c.SifArtikla, "'", "''") & "'"
        ' This goes through CitajTabelu, so afterwards RedW and BrojRedovaW describe this table.
        CitajTabelu(myTableCenaSve, strSQLc, " ")
        BrojRedova = BrojRedovaW
        If BrojRedova < 1 Then
            vStanjeSve = 0
        Else
            For I = 0 To BrojRedova - 1
                RedW = myTableCenaSve.Rows(I)
                vStanjeSve = vStanjeSve + Math.Round(RedW.Item("Ulaz") - RedW.Item("Izlaz"), 3, MidpointRounding.AwayFromZero)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds the movement in c to rstC and saves through myAdapterC. It must follow CitajCenu so
    ''' that rstC, myTableC and myAdapterC all belong to the same key.
    ''' </summary>
    Public Sub DodajCenu()
        If Lager = True Then
            Greska = False
            Try
10:             With rstC
                    If c.Novi = True Then
                        .Item("Firma") = c.Firma
                        .Item("Magacin") = c.Magacin
                        .Item("Konto") = c.Konto
                        .Item("RegalnoMesto") = c.RegalnoMesto
                        .Item("GODINA") = c.GODINA
                        .Item("BROJNABAVKE") = c.BROJNABAVKE
                        .Item("SifArtikla") = c.SifArtikla
                        ' A new row starts with the date parsed from 01/01/01 and with zero
                        ' wholesale price and margin.
                        .Item("DatVeliko") = DateValue("01/01/01")
                        .Item("CenaVeliko") = 0
                        .Item("MarzaVeliko") = 0
                    End If
                    ' The wholesale date and price change only when nothing is stored or the new
                    ' date is the same or later, so an older document cannot replace a newer
                    ' price.
                    If c.Postoji = True Then
                        'ovde nema promene broj nabavke i ostalo 
                        If IsDBNull(.Item("DatVeliko")) = True Then
                            .Item("DatVeliko") = c.DatVeliko
                            .Item("CenaVeliko") = c.CenaVeliko
                        ElseIf .Item("DatVeliko") <= c.DatVeliko Then
                            .Item("DatVeliko") = c.DatVeliko
                            .Item("CenaVeliko") = c.CenaVeliko
                        End If
                    End If
                    ' OduzmiCenu subtracts exactly these fields, so applying the same c once with
                    ' + and once with - leaves these totals unchanged.
                    .Item("Ztv") = .Item("Ztv") + c.Ztv
                    .Item("Ulaz") = .Item("Ulaz") + c.Ulaz
                    .Item("Izlaz") = .Item("Izlaz") + c.Izlaz
                    .Item("Dug") = .Item("Dug") + c.Dug
                    .Item("Pot") = .Item("Pot") + c.Pot
                    ' Average purchase price is value on hand divided by quantity on hand.
                    ' Example: Dug 1000, Pot 250, Ulaz 100, Izlaz 25 give 750 / 75 = 10. When
                    ' nothing is on hand it becomes 0, which also avoids dividing by zero.
                    If .Item("Ulaz") > .Item("Izlaz") Then
                        .Item("NabCena") = Math.Round((.Item("Dug") - .Item("Pot")) / (.Item("Ulaz") - .Item("Izlaz")), 3, MidpointRounding.AwayFromZero)
                    Else
                        .Item("NabCena") = 0
                    End If
                    ' These fields are overwritten, not added to.
                    .Item("Bpos") = c.Bpos
                    .Item("Imar") = c.Imar
                    .Item("Omar") = c.Omar
                    .Item("MarzaIznos") = .Item("MarzaIznos") + c.MarzaIznos
                    .Item("Sifarnik") = c.Sifarnik
                    .Item("Korisnik") = c.Korisnik
                End With
                If c.Novi = True Then
                    ' Only a new row is added; a row that was found is already in myTableC and is
                    ' only modified.
                    myTableC.Rows.Add(rstC)
                End If
                ' Update writes the added or changed row with commands from the command builder.
                myAdapterC.Update(myTableC)

            Catch ex As Exception
                ' Err.Number 5 is the case IzmenaLagera retries: Greska True makes it read the row
                ' again. Any other error sets Ispravno to False and leaves Greska False, so the
                ' loop ends.
                If Err.Number = 5 Then
                    Greska = True
                    MessageBox.Show("Neko u istom momentu azurira ovaj artikal kliknite na OK", "Obavestenje", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button3)
                Else
                    MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                    Ispravno = False
                    Exit Sub
                End If
            Finally
            End Try
        Else
        End If
    End Sub

    ''' <summary>
    ''' Reverses a movement by subtracting the amounts in c from rstC, recomputing NabCena as
    ''' DodajCenu does, and saving. It never adds a row, so it changes only a row that CitajCenu
    ''' found.
    ''' </summary>
    Public Sub OduzmiCenu()
        If Lager = True Then
            Greska = False
            Try
                With rstC
                    .Item("Ztv") = .Item("Ztv") - c.Ztv
                    .Item("Ulaz") = .Item("Ulaz") - c.Ulaz
                    .Item("Izlaz") = .Item("Izlaz") - c.Izlaz
                    .Item("Dug") = .Item("Dug") - c.Dug
                    .Item("Pot") = .Item("Pot") - c.Pot
                    If .Item("Ulaz") > .Item("Izlaz") Then
                        .Item("NabCena") = Math.Round((.Item("Dug") - .Item("Pot")) / (.Item("Ulaz") - .Item("Izlaz")), 3, MidpointRounding.AwayFromZero)
                    Else
                        .Item("NabCena") = 0
                    End If
                    .Item("MarzaIznos") = .Item("MarzaIznos") - c.MarzaIznos
                    .Item("Korisnik") = c.Korisnik
                End With
                ' Saves through the adapter that CitajTabeluC created for this row.
                myAdapterC.Update(myTableC)
            Catch ex As Exception
                If Err.Number = 5 Then
                    Greska = True
                    MessageBox.Show("Neko u istom momentu azurira ovaj artikal kliknite na OK", "Obavestenje", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button3)
                Else
                    MessageBox.Show(ex.Message, "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
                    Ispravno = False
                    Exit Sub
                End If
            Finally
            End Try
        Else
        End If
    End Sub
    Public Sub Najveca(ByVal Tabela As String, ByVal Magacin As Long)

        Dim myTableU As New DataTable

        ' Proposes the next document number for the current company and the given warehouse in
        ' table Tabela. Example: a highest number of 41 gives 42.
        strSQL = "SELECT MAX(BrojDokumenta) AS [NajvecaSifra] FROM " & Tabela & " WHERE Firma= " & vlngSIFRA_FIRME & "AND Magacin= " & Magacin & ""
        CitajTabelu(myTableU, strSQL, " ")
        BrojRedova = BrojRedovaW
        With RedW
            ' MAX over no rows gives NULL, so the first document becomes 1. An aggregate without
            ' GROUP BY always returns one row, so RedW is fresh here.
            If IsDBNull(.Item("NajvecaSifra")) = True Then
                ' Every form except frmRob also gets the number in its T2 box; PredlozenBroj
                ' receives it in every case.
                If Not NazivForme.Name = "frmRob" Then
                    NazivForme.Controls("T2").Text = 1
                End If
                PredlozenBroj = 1
            Else
                If Not NazivForme.Name = "frmRob" Then
                    NazivForme.Controls("T2").Text = .Item("NajvecaSifra") + 1
                Else
                    PredlozenBroj = .Item("NajvecaSifra") + 1
                End If
                PredlozenBroj = .Item("NajvecaSifra") + 1
            End If
        End With

    End Sub


    Public Sub NajveciRB(ByVal Tabela As String, ByVal Magacin As Long, ByVal BrDok As Long)

        Dim myTableU As New DataTable
        strSQL = "SELECT MAX(RB) AS [NajRB] FROM " & Tabela & " WHERE Firma= " & vlngSIFRA_FIRME & "AND Magacin= " & Magacin & "AND BrojDokumenta= " & BrDok & ""
        CitajTabelu(myTableU, strSQL, " ")
        With RedW
            If IsDBNull(.Item("NajRB")) = True Then
                NajRB = 1
            Else
                NajRB = .Item("NajRB") + 1
            End If
        End With
    End Sub
    Public Sub Izgled(ByVal Index As String, ByVal z As Integer)
        Dim Broj As Double
        ' Val reads up to the first character that is not part of a number and treats only a
        ' period as the decimal mark. Example: 12.5 with z 3 shows 12.5 with three decimals, while
        ' 12,5 is read as 12.
        Broj = Val(NazivForme.Controls(Index).Text)
        If z = 2 Then
            ' Only z from 2 to 5 reformats; any other z leaves the text unchanged.
            NazivForme.Controls(Index).Text = Format(Val(NazivForme.Controls(Index).Text), "0.00")
        End If
        If z = 3 Then
            NazivForme.Controls(Index).Text = Format(Val(NazivForme.Controls(Index).Text), "0.000")
        End If
        If z = 4 Then
            NazivForme.Controls(Index).Text = Format(Val(NazivForme.Controls(Index).Text), "0.0000")
        End If
        If z = 5 Then
            NazivForme.Controls(Index).Text = Format(Val(NazivForme.Controls(Index).Text), "0.00000")
        End If
    End Sub
    Public Sub danmesgod(ByRef datum As String, ByRef dd As String, ByRef mm As String, ByRef gg As String)

        ' The date text is parsed with the current culture's rules. Month and day are not
        ' zero-padded, so month 3 gives 3. The ByRef parameters hide the module fields of the same
        ' names.
        mm = Month(datum)
        dd = DateAndTime.Day(datum)
        ' Characters 3 and 4 of a four-digit year, that is its last two digits.
        gg = Mid(Year(datum), 3, 2)

    End Sub
    Public Sub IzmenaLagera(ByVal Dodaj As String)
        Gre = 0
        Ispravno = True
        Do
            CitajCenu()
            ' + adds the movement and any other text subtracts it. CitajCenu runs inside the loop
            ' so that each retry starts from the stored values, not from a row already changed by
            ' the failed attempt.
            If Dodaj = "+" Then DodajCenu() Else OduzmiCenu()
            Gre = Gre + 1
            ' At most ten attempts. Example: three retry failures and then success leave Gre at 4
            ' and Ispravno True.
            If Gre = 10 Then Exit Do
        Loop Until Greska = False
        If Gre = 10 And Greska = True Then
            MessageBox.Show("AZURIANJE CENA NE VALJA", "GRESKA", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button3)
            Ispravno = False
        End If

    End Sub

    ''' <summary>
    ''' Saves MyTable1 through myAdapter1, so the table must have been filled by CitajTabelu1 and
    ''' that adapter must still be the current one.
    ''' </summary>
    Public Sub FizickiUpis(ByVal MyTable1 As DataTable)
        Dim ss As String
        Greska = False
        Ispravno = True
        Try
            ss = myAdapter1.SelectCommand.CommandText
            myAdapter1.Update(MyTable1)
        Catch ex As OleDb.OleDbException
            ' Only the first provider error is checked. One native code sets Greska to True; the
            ' other cases clear Greska and set Gre to 9, one step below the limit of 10 used in
            ' IzmenaLagera.
            Select Case ex.Errors(0).NativeError.ToString       'pokusavam da dodjem do neki standardnih gresaka
                Case "-105121349"
                    MessageBox.Show(Gre.ToString & " Guzva kod upisa u bazu,   SACEKAJTE" & vbCr & ex.Message, "UPOZORENJE", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button3)
                    Greska = True
                Case "-68551703"
                    MessageBox.Show(Gre.ToString & " U nekom polju ima previse znakova   PREKIDAM" & vbCr & ex.Message, "UPOZORENJE", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button3)
                    Greska = False
                    Gre = 9
                Case Else
                    MessageBox.Show(Gre.ToString & (ex.Errors(0).NativeError.ToString) & "NEOBICNA POJAVA ,   SACEKAJTE" & vbCr & ex.Message, "UPOZORENJE", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button3)
                    Greska = False
                    Gre = 9
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GRESKA, zaustavljam program, zabelezite gde je i koja greska", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3)
            Ispravno = False
        End Try


    End Sub

    Public Function ReceiveSerialData() As String
        Dim Incoming As String
        Dim Returnstring As String = ""
        Dim sp As IO.Ports.SerialPort = My.Computer.Ports.OpenSerialPort("COM1")
        Try
            Do
                ' Returns empty if nothing is buffered when the port opens. ReadLine waits for a
                ' line end, and the read timeout is infinite by default, so a partial line blocks.
                If sp.BytesToRead = 0 Then Exit Do
                Incoming = sp.ReadLine()
                If Incoming Is Nothing Then
                    Exit Do
                Else
                    Returnstring = Returnstring & Incoming & vbNewLine
                End If
            Loop
        Finally
            If sp IsNot Nothing Then
                CType(sp, IDisposable).Dispose()
            End If
        End Try
        Return Returnstring
    End Function
    Public Sub SendSerialData(ByVal data As String)
        ' The port is opened for a single line and closed by Using; WriteLine appends the port's
        ' NewLine, a line feed by default.
        Using COMPort As IO.Ports.SerialPort = My.Computer.Ports.OpenSerialPort("COM1")
            COMPort.WriteLine(data)
        End Using
    End Sub
    Public Sub OleDbError(ByVal exception As OleDbException)

        ' One message box for each provider error, showing message, native code, source and SQL
        ' state.
        For a As Integer = 0 To exception.Errors.Count - 1
            MessageBox.Show("Index #" & a.ToString & vbCr & "Message: " & exception.Errors(a).Message & vbCr & "Native: " & exception.Errors(a).NativeError.ToString() & vbCr & "Source: " & exception.Errors(a).Source & vbCr & "SQL: " & exception.Errors(a).SQLState & vbCr)
        Next

    End Sub
    ''' <summary>
    ''' ANSI Windows locale functions; GetUserLocaleInfo below wraps GetLocaleInfo.
    ''' </summary>
    Public Declare Function EnumDateFormats Lib "kernel32" _
Alias "EnumDateFormatsA" (ByVal lpDateFmtEnumProc As Integer, _
ByVal Locale As Integer, ByVal dwFlags As Integer) As Integer
    Public Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer
    Public Declare Function GetLocaleInfo Lib "kernel32" _
    Alias "GetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, _
    ByVal lpLCData As String, ByVal cchData As Integer) As Integer
    Declare Function SetLocaleInfo Lib "kernel32" _
Alias "SetLocaleInfoA" _
(ByVal Locale As Integer, _
ByVal LCType As Integer, _
ByVal lpLCData As String) As Integer
    Public Const LOCALE_SLANGUAGE = 2
    Public Const LOCALE_SSHORTDATE = 31
    Public Const LOCALE_SLONGDATE = 32
    Public Const DATE_LONGDATE = 2
    Public Const DATE_SHORTDATE = 1
    Public Const HWND_BROADCAST = &HFFFF
    Public Const WM_SETTINGCHANGE = &H1A
    Public sNewFormat As String
    Public StariFormatDatuma As String
    Public Function GetUserLocaleInfo(ByVal dwLocaleID As Integer, ByVal dwLCType As Integer) As String
        Dim Buffer As String
        Dim lReturn As Integer
        Buffer = ""
        ' With a buffer length of 0, GetLocaleInfo returns the size needed, including the
        ' terminating null.
        lReturn = GetLocaleInfo(dwLocaleID, dwLCType, Buffer, Len(Buffer))
        If lReturn Then
            Buffer = Space(lReturn)
            lReturn = GetLocaleInfo(dwLocaleID, dwLCType, Buffer, Len(Buffer))
            If lReturn Then
                ' Cuts off the terminating null, so a returned length of 9 gives 8 characters. The
                ' value is also kept in StariFormatDatuma.
                GetUserLocaleInfo = Left$(Buffer, lReturn - 1)
                StariFormatDatuma = GetUserLocaleInfo
            End If
        End If
        If lReturn = 0 Then GetUserLocaleInfo = ""
    End Function
    Public OkidacZaLogo As Integer
    Public Sub MinMaxForma(ByVal KojaForma As Form)
        ' Minimizing this form hides every other open form. The test compares Name, so other forms
        ' with the same Name stay visible. Maximized is ignored.
        If KojaForma.WindowState = FormWindowState.Minimized Then
            For Each forma As Form In Application.OpenForms
                If forma.Name <> KojaForma.Name Then
                    forma.Visible = False
                End If
            Next
        ElseIf KojaForma.WindowState = FormWindowState.Normal Then
            ' Returning to Normal makes every open form visible again.
            For Each forma As Form In Application.OpenForms
                forma.Visible = True
            Next
        End If
    End Sub
    ''' <summary>
    ''' Restores a minimized form and shows the hidden forms again. The form beneath then gets its
    ''' Activated, as Windows raises it when a dialog closes and Mono does not.
    ''' </summary>
    Public Sub CloseMinForma(ByVal KojaForma As Form)
        If KojaForma.WindowState = FormWindowState.Minimized Then
            KojaForma.WindowState = FormWindowState.Normal
            MinMaxForma(KojaForma)
        End If
        ' The last visible form in OpenForms other than this one; if there is none, nothing more
        ' happens.
        Dim Ispod As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f IsNot KojaForma And f.Visible)
        ' OnActivated is protected, so it is called through reflection to raise that form's
        ' Activated handlers.
        If Not Ispod Is Nothing Then GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Ispod, New Object() {EventArgs.Empty})
    End Sub
    Public SelektovanLager As Boolean
End Module
