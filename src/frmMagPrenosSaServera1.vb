' Copies selected tables from a server Access database, reached through a network drive letter,
' into the local database. The click handler runs one pass per ticked checkbox, setting the shared
' fields KojaTabela and Dodatak before calling Prenesi. Prenesi reads the server rows, saves them
' to an XML file and deletes the matching local rows with the same filter. It then reloads the
' local table, merges the XML rows in and writes them back through the adapter. Prenesi1 does a
' whole-table swap through Access automation instead.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Xml
Imports Microsoft.Office.Interop.Access

Public Class frmMagPrenosSaServera1
    Dim KojaTabela As String
    Dim strSQL1 As String
    Dim myTable1 As New DataTable
    ''' <summary>
    ''' WHERE suffix shared by the server SELECT and the local DELETE, so the same rows that are
    ''' removed locally are the ones copied in; empty means the whole table.
    ''' </summary>
    Dim Dodatak As String
    Dim Slovo As String   'Slovo diska mrezi
    Dim Naziv As String
    ''' <summary>
    ''' Cleared before each table and set only when Prenesi catches an exception, so it drives that
    ''' table's status label.
    ''' </summary>
    Dim Greska As Boolean

    Private Sub frmMagPrenosSaServera1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Call CloseMinForma(Me)

        Me.Close()
        Me.Dispose()

Kraj:


    End Sub

    ''' <summary>
    ''' Each checked table is handled in turn with its own status label, and Label8 and Label9
    ''' record the start and end times.
    ''' </summary>
    Private Sub cmdPrenesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrenesi.Click

        'da li je definisano Slovo diska u mrezi 
        If Len(T1.Text) <> 1 OrElse Not Char.IsLetter(T1.Text, 0) Then
            T1.Focus()
            GoTo Kraj
        End If


        cmdPrenesi.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Slovo = T1.Text
        Label8.Text = Now

        If CheckBox1.Checked = True Then

            ' Reset drops the previous table's columns as well as its rows, so the next SELECT
            ' builds a fresh schema.
            myTable1.Reset()
            KojaTabela = "MatKomitent"
            Label1.Text = "Prenos u toku ..."
            Me.Refresh()
            Dodatak = ""
            Greska = False
            Prenesi(KojaTabela)
            If Greska = True Then
                Label1.Text = "Prenos PREKINUT"
            Else
                Label1.Text = "Prenos ZAVRSEN"
            End If
            Me.Refresh()

        End If

        If CheckBox2.Checked = True Then

            myTable1.Reset()
            KojaTabela = "MatArtikla"
            Label2.Text = "Prenos u toku ..."
            Me.Refresh()
            Dodatak = ""
            Greska = False
            Prenesi(KojaTabela)
            If Greska = True Then
                Label2.Text = "Prenos PREKINUT"
            Else
                Label2.Text = "Prenos ZAVRSEN"
            End If
            Me.Refresh()

        End If


        If CheckBox3.Checked = True Then

            myTable1.Reset()
            KojaTabela = "GkKarticaAnal"
            Label3.Text = "Prenos u toku ..."
            Me.Refresh()
            ' With firm code 5 this gives " WHERE Firma =5 AND (Konto = '2020' OR Konto = '4330'
            ' OR Konto = '4340')".
            Dodatak = " WHERE Firma =" & vlngSIFRA_FIRME & " AND (Konto = '2020' OR Konto = '4330' OR Konto = '4340')"
            Greska = False
            Prenesi(KojaTabela)
            If Greska = True Then
                Label3.Text = "Prenos PREKINUT"
            Else
                Label3.Text = "Prenos ZAVRSEN"
            End If
            Me.Refresh()

        End If


        If CheckBox4.Checked = True Then

            myTable1.Reset()
            KojaTabela = "RobKartica"
            Label4.Text = "Prenos u toku ..."
            Me.Refresh()
            Dodatak = " WHERE Firma =" & vlngSIFRA_FIRME & " AND Magacin = " & vlngSIFRA_RAC
            Greska = False
            Prenesi(KojaTabela)
            If Greska = True Then
                Label4.Text = "Prenos PREKINUT"
            Else
                Label4.Text = "Prenos ZAVRSEN"
            End If
            Me.Refresh()

        End If

        If CheckBox5.Checked = True Then

            myTable1.Reset()
            KojaTabela = "RobCene"
            Label5.Text = "Prenos u toku ..."
            Me.Refresh()
            Dodatak = " WHERE Firma =" & vlngSIFRA_FIRME & " AND Magacin = " & vlngSIFRA_RAC
            Greska = False
            Prenesi(KojaTabela)
            If Greska = True Then
                Label5.Text = "Prenos PREKINUT"
            Else
                Label5.Text = "Prenos ZAVRSEN"
            End If
            Me.Refresh()

        End If

        Label9.Text = Now
        Me.Cursor = Cursors.Default
        MsgBox("Prenos zavrsen")
Kraj:



    End Sub


    Private Sub Prenesi1(ByVal NazivTabele As String)

        Dim dapp As ApplicationClass
        ' The local database putD loses the table first, then gets a fresh copy of it imported
        ' from the server file.
        dapp = CreateObject("Access.Application")
        dapp.OpenCurrentDatabase(putD)
        dapp.DoCmd.DeleteObject(AcObjectType.acTable, NazivTabele)

        dapp.DoCmd.TransferDatabase(AcDataTransferType.acImport, "Microsoft Access", Slovo & ":\evrilix\EVRILIX" & Godina & ".MDB", AcObjectType.acTable, NazivTabele, NazivTabele, False)
        dapp.DoCmd.Close(AcObjectType.acTable, NazivTabele, AcCloseSave.acSavePrompt)

        dapp.CloseCurrentDatabase()

        Exit Sub

YYY:
    End Sub

    Private Sub Prenesi(ByVal NazivTabele As String)

        Naziv = KojaTabela & ".xml"

        Try
            ' The IN clause reads the external file, e.g. drive Z gives 'Z:\EVRILIX\EVRILIX'
            ' followed by Godina and '.mdb'.
            strSQL1 = "SELECT * FROM " & KojaTabela & " in '" & Slovo & ":\EVRILIX\EVRILIX" & Godina & ".mdb' " & Dodatak

            CitajTabelu1(myTable1, strSQL1, " ")


            If BrojRedovaW1 < 1 Then
                MsgBox("Nema podataka", MsgBoxStyle.OkOnly, "PROVERI!")
                ' This exit leaves Greska False, so the label still reports the transfer as
                ' finished.
                Exit Sub
            End If

            myTable1.TableName = KojaTabela
            myTable1.WriteXml(Naziv)
            ' Clear keeps the columns, so the local SELECT below fills the same structure.
            myTable1.Clear()

        Catch e As Exception
            Greska = True
            MsgBox("GRESKA U PRENOSU TABELE " & NazivTabele & "  " & e.Message)
            Exit Sub
        End Try

        ' The matching local rows are deleted only after the server copy has reached the XML file. A failed
        ' read leaves the local data as it was.
        Try
        strSQL1 = "DELETE   FROM " & KojaTabela & Dodatak
        CitajTabelu1(myTable1, strSQL1, " ")

        strSQL1 = "SELECT * FROM " & KojaTabela
        ' This loads the local rows left after the delete.
        CitajTabelu1(myTable1, strSQL1, " ")

        ' ReadXml adds the file's rows with the Added state, and Update sends those as inserts
        ' through myAdapter1.
        myTable1.ReadXml(Naziv)

        myAdapter1.Update(myTable1)
        Catch e As Exception
            Greska = True
            MsgBox("GRESKA U PRENOSU TABELE " & NazivTabele & "  " & e.Message)
            Exit Sub
        End Try


        Exit Sub

Kraj:

    End Sub

    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Hands every resize of the form to MinMaxForma.
        MinMaxForma(Me)
    End Sub

End Class
