Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh data folder per test, made from src/Magacinsko.sql, and driving a
''' screen as a user does (keys, clicks, answering a message box).
''' </summary>
Public Module Pomoc
    Public Folder As String

    ''' <summary>A new data folder with this year's database and the path file, as the start command makes them.</summary>
    Public Function NovaBaza() As String
        Folder = IO.Path.Combine(IO.Path.GetTempPath, "magacinsko-test-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        Dim put = IO.Path.Combine(Folder, "Magacinsko" & Today.Year & ".mdb")
        Izvrsi(put, IO.File.ReadAllText(IO.Path.Combine(Koren, "src", "Magacinsko.sql")) & "INSERT INTO EVRILIXUser VALUES ('admin', 'admin', 1, ' ');")
        IO.File.WriteAllText(IO.Path.Combine(Folder, "EVRILIX2005.TXT"), Folder & vbLf)
        IO.Directory.SetCurrentDirectory(Folder)
        cnADONet1.Close()
        Godina = 0 : XX = 0 : vlngGODINA = 0 : Prijava = 0
        Return put
    End Function

    Public ReadOnly Property Koren() As String
        Get
            Dim d = AppDomain.CurrentDomain.BaseDirectory
            While Not IO.File.Exists(IO.Path.Combine(d, "src", "Magacinsko.sql"))
                d = IO.Path.GetDirectoryName(d.TrimEnd("/"c))
            End While
            Return d
        End Get
    End Property

    ''' <summary>Opens the database the way the login does after the year is chosen.</summary>
    Public Sub Otvori(ByVal put As String)
        cnADONet1.Close()
        putD = put
        OtvoriBazu()
    End Sub

    Public Sub Izvrsi(ByVal put As String, ByVal sql As String)
        Using veza As New SqliteConnection("Data Source=" & put)
            veza.Open()
            Using cmd As New SqliteCommand(sql, veza)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Upit(ByVal put As String, ByVal sql As String) As Object
        Using veza As New SqliteConnection("Data Source=" & put)
            veza.Open()
            Using cmd As New SqliteCommand(sql, veza)
                Return cmd.ExecuteScalar
            End Using
        End Using
    End Function

    ''' <summary>A firm 1 and its object 100 with konto 1320, and the login's globals set for them.</summary>
    Public Sub Prijavljen(ByVal put As String)
        Izvrsi(put, "INSERT INTO MatFirma VALUES (1, 'Firma', 'Beograd', '1', 'DA', 1, ' '); INSERT INTO MatRac VALUES (1, 100, 'Magacin', 'VP', '1320', 1);")
        Otvori(put)
        vlngSIFRA_FIRME = 1 : vlngSifarnik = 1 : vlngGODINA = Today.Year - 2000 : PosTex = "T4"
        ObjekatMag(1, 100)
    End Sub

    Public Sub Pritisni(ByVal polje As Control, ByVal taster As Keys)
        Dim m = GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic)
        m.Invoke(polje, {New KeyEventArgs(taster)})
    End Sub

    Public Sub Upisi(ByVal polje As TextBox, ByVal tekst As String)
        polje.Enabled = True
        polje.Text = tekst
        Pritisni(polje, Keys.Enter)
    End Sub

    Public Sub Aktiviraj(ByVal forma As Form)
        GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(forma, {EventArgs.Empty})
    End Sub

    ''' <summary>The program's own default instance of a form (My.Forms), as its code reaches it.</summary>
    Public Function Podrazumevana(ByVal ime As String) As Form
        Dim my = GetType(frmPrijava).Assembly.GetType("Magacinsko.My.MyProject")
        Dim forms = my.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Return forms.GetType.GetProperty(ime).GetValue(forms)
    End Function

    ''' <summary>Answers the next modal window (a message box or a dialog) with the given result, and tells what it showed.</summary>
    Public Function Odgovori(ByVal ParamArray rezultati() As DialogResult) As Func(Of String)
        Dim tekst As String = Nothing
        Dim i As Integer = 0
        Dim odgovoreni As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.DialogResult = DialogResult.None AndAlso odgovoreni.Add(f) Then
                                       tekst = f.Text & ": " & String.Join(" ", From c As Control In f.Controls Select c.Text)
                                       f.DialogResult = rezultati(i)
                                       i += 1
                                       If i = rezultati.Length Then t.Stop()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return Function() tekst
    End Function
    ''' <summary>When the next modal window opens, does with it what a user would, then closes it.</summary>
    Public Sub UDijalogu(ByVal akcija As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        ' The newest modal window, so a dialog opened from another dialog is the one handled.
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(g) g.Modal)
                               If f Is Nothing Then Exit Sub
                               t.Stop()
                               akcija(f)
                               If f.Visible Then f.DialogResult = DialogResult.Cancel
                           End Sub
        t.Start()
    End Sub

    Public Function Viewer(ByVal f As Form) As String
        Return f.Controls.Find("CrystalReportViewer1", True)(0).Text
    End Function
End Module
