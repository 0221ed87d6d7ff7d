' Stand-ins for the COM servers the program creates with CreateObject, which do not exist here:
' DAO.DBEngine.36 and JRO.JetEngine (CompactDatabase, done on the SQLite file with VACUUM INTO),
' and Access.Application (Microsoft.Office.Interop.Access), only as far as the code names it.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace Global.DAO

    <ProgId("DAO.DBEngine.36"), ComVisible(True)>
    Public Class DBEngine
        ''' <summary>Writes a compacted copy of Stara to Nova; both are file paths or Jet connection strings.</summary>
        Public Sub CompactDatabase(ByVal Stara As String, ByVal Nova As String)
            Dim izvor = Fajl(Stara), cilj = Fajl(Nova)
            If IO.File.Exists(cilj) Then Throw New IO.IOException("Database '" & cilj & "' already exists.")
            Using veza As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & izvor & ";Version=3")
                veza.Open()
                Using cmd As New Mono.Data.Sqlite.SqliteCommand("VACUUM INTO @cilj", veza)
                    cmd.Parameters.AddWithValue("@cilj", cilj)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Private Shared Function Fajl(ByVal s As String) As String
            Dim m = Regex.Match(s, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            Return System.Data.OleDb.JetSql.LocalPath(If(m.Success, m.Groups(1).Value, s))
        End Function
    End Class

End Namespace

Namespace Global.JRO

    <ProgId("JRO.JetEngine"), ComVisible(True)>
    Public Class JetEngine
        Inherits DAO.DBEngine
    End Class

End Namespace

Namespace Global.Microsoft.Office.Interop.Access

    Public Enum AcObjectType
        acTable = 0
    End Enum

    Public Enum AcDataTransferType
        acImport = 0
    End Enum

    Public Enum AcCloseSave
        acSavePrompt = 0
    End Enum

    Public Class DoCmd
        Friend Veza As System.Data.OleDb.OleDbConnection

        Public Sub DeleteObject(ByVal vrsta As AcObjectType, ByVal ime As String)
            Izvrsi("DROP TABLE [" & ime & "]")
        End Sub

        ''' <summary>
        ''' The transfer type, database type, object type and structure-only flag are ignored here.
        ''' Rows are always copied with CREATE TABLE AS SELECT, while Access copies only a table's
        ''' structure when that flag is True.
        ''' </summary>
        Public Sub TransferDatabase(ByVal vrsta As AcDataTransferType, ByVal tip As String, ByVal baza As String, ByVal objekat As AcObjectType, ByVal izvor As String, ByVal cilj As String, ByVal samoStruktura As Boolean)
            Izvrsi("CREATE TABLE [" & cilj & "] AS SELECT * FROM [" & izvor & "] IN '" & baza.Replace("'", "''") & "'")
        End Sub

        ''' <summary>
        ''' Does nothing here; Access closes the named object.
        ''' </summary>
        Public Sub Close(ByVal vrsta As AcObjectType, ByVal ime As String, ByVal snimi As AcCloseSave)
        End Sub

        Private Sub Izvrsi(ByVal sql As String)
            Dim cmd As New System.Data.OleDb.OleDbCommand(sql, Veza)
            cmd.ExecuteNonQuery()
        End Sub
    End Class

    <ProgId("Access.Application"), ComVisible(True)>
    Public Class ApplicationClass
        Public ReadOnly DoCmd As New DoCmd

        Public Sub OpenCurrentDatabase(ByVal put As String)
            DoCmd.Veza = New System.Data.OleDb.OleDbConnection("Data Source=" & put)
            DoCmd.Veza.Open()
        End Sub

        Public Sub CloseCurrentDatabase()
            DoCmd.Veza.Close()
        End Sub
    End Class

End Namespace
