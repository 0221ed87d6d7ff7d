' Lets the user pick a stock lot for one article: on load it reads the firm, warehouse, account
' and article's MagCene rows into a grid showing year, procurement number, shelf place, balance
' (Ulaz minus IzlaZ) and price. Double-clicking a row copies its first three cells into variables
' outside this class and sets SelektovanLager before closing. Escape closes with the values Load
' reset.
Imports System
Imports System.Windows.Forms
Imports System.Data
Imports Microsoft.Office.Interop
Public Class frmGridF1

    Private myTable1 As New DataTable
    Private BrojRedova As Integer
    Private strSQLGrid As String


    Private Sub frmGridF1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Reset before querying, so a caller reading these after the form closes sees False, 0 and
        ' empty unless a row was double-clicked.
        SelektovanLager = False
        GODINANABAVKE = 0
        BROJNABAVKE = 0
        REGALNOMESTO = ""

        ' Single quotes in the text values are doubled so they stay inside the SQL literals; the
        ' firm and warehouse codes are concatenated unquoted.
        strSQLGrid = "SELECT GODINA, BROJNABAVKE, REGALNOMESTO, (Ulaz - IzlaZ) as Stanje, CenaVeliko as Cena FROM MagCene WHERE Firma = " & vlngSIFRA_FIRME & " AND Magacin = " & vlngSIFRA_RAC & " AND Konto = '" & Replace(Konto, "'", "''") & "' AND SifArtikla= '" & Replace(strSifra_cit, "'", "''") & "'"
        CitajTabelu(myTable1, strSQLGrid, " ")
        ' A zero count lets the double-click and Enter handlers just close the form.
        BrojRedova = Zajednicko.BrojRedovaW

        DataGridView1.DataSource = myTable1
        ' Indexes follow the SELECT order: 0 GODINA, 1 BROJNABAVKE, 2 REGALNOMESTO, 3 Stanje, 4
        ' Cena.
        DataGridView1.Columns(0).Width = 90
        DataGridView1.Columns(1).Width = 90
        DataGridView1.Columns(2).Width = 90
        DataGridView1.Columns(3).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        DataGridView1.Columns(3).DefaultCellStyle.Format = "#,##0.00"
        DataGridView1.Columns(3).Width = 170
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        DataGridView1.Columns(4).DefaultCellStyle.Format = "#,##0.00"
        DataGridView1.Columns(4).Width = 170

    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If BrojRedova = 0 Then Close() : Exit Sub

        inde = 0
        inde = e.RowIndex
        ' A header double-click gives RowIndex -1 and is ignored.
        If inde < 0 Then Exit Sub

        SelektovanLager = True
        GODINANABAVKE = CInt(DataGridView1.Rows(inde).Cells(0).Value)
        BROJNABAVKE = CInt(DataGridView1.Rows(inde).Cells(1).Value)
        REGALNOMESTO = CStr(DataGridView1.Rows(inde).Cells(2).Value)

        Close()

    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        Ee = e

    End Sub

    Private Sub DataGridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp

        ' Enter closes only an empty grid; with rows it does nothing.
        If e.KeyCode = Keys.Enter Then If BrojRedova = 0 Then Close() : Exit Sub
        If e.KeyCode = Keys.Escape Then Close()


    End Sub

    Private Sub frmGridF1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        CloseMinForma(Me)
        Close()
        Dispose()

    End Sub

    Private Sub ResizeMinMax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub


End Class
