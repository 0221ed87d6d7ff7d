' Lists certificate files and moves them into a "Cuva" subfolder under putAtest1. cmdPrikazi_Click
' empties MagCeneAtest, has the MagCeneAtestQ procedure refill it, drops rows whose file is gone
' and binds the grid. The move buttons call MoveAtest row by row and then call cmdPrikazi_Click
' again, so moved files leave the grid. The shared command and connection from outside the form
' carry every query.
Imports System.IO

Public Class frmMagPreostaliAtesti

    Private gSQL As String
    Dim myTable10 As New DataTable
    Dim Red10 As DataRow
    Dim put, putdo As String
    Dim ImeAtesta As String

    Private Sub frmMagPreostaliAtesti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cmdPrikazi_Click(Nothing, Nothing)
    End Sub

    Private Sub cmdPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrikazi.Click
        ' The table is emptied first, so MagCeneAtestQ always starts from nothing. P1 to P4 carry
        ' vlngSIFRA_FIRME, vlngSIFRA_RAC, Konto and putAtest1.
        gSQL = "DELETE  FROM MagCeneAtest "
        mySelectComand.CommandText = gSQL
        mySelectComand.CommandType = CommandType.Text
        mySelectComand.Connection = cnADONet1
        Razno = mySelectComand.ExecuteNonQuery()

        gSQL = "MagCeneAtestQ "
        mySelectComand.CommandText = gSQL
        mySelectComand.CommandType = CommandType.StoredProcedure

        Dim parameter As New OleDb.OleDbParameter
        ' The command object is shared, so parameters left from an earlier use are removed before
        ' P1 to P4 are added.
        mySelectComand.Parameters.Clear()
        parameter.ParameterName = "P1"
        parameter.OleDbType = OleDb.OleDbType.Integer
        parameter.Size = 4
        parameter.Value = vlngSIFRA_FIRME
        mySelectComand.Parameters.Add(parameter)

        Dim P1 As New OleDb.OleDbParameter
        P1.ParameterName = "P2"
        P1.OleDbType = OleDb.OleDbType.Integer
        P1.Size = 4
        P1.Value = vlngSIFRA_RAC
        mySelectComand.Parameters.Add(P1)

        Dim P2 As New OleDb.OleDbParameter
        P2.ParameterName = "P3"
        P2.Size = 10
        P2.OleDbType = OleDb.OleDbType.Char
        P2.Value = Konto
        mySelectComand.Parameters.Add(P2)

        Dim P3 As New OleDb.OleDbParameter
        P3.ParameterName = "P4"
        P3.Size = 255
        P3.OleDbType = OleDb.OleDbType.Char
        P3.Value = putAtest1
        mySelectComand.Parameters.Add(P3)

        mySelectComand.Connection = cnADONet1
        Razno = mySelectComand.ExecuteNonQuery()

        gSQL = "SELECT *  FROM MagCeneAtest "
        CitajTabelu(myTable10, gSQL, " ")
        ' Delete only marks loaded rows, so indexes stay valid during the loop. Rows whose
        ' PutDoAtesta file no longer exists are marked and then handed to myAdapter.Update.
        For ll As Integer = 0 To BrojRedovaW - 1
            Red10 = myTable10.Rows(ll)
            If File.Exists(Red10("PutDoAtesta")) Then
            Else
                Red10.Delete()
            End If
        Next
        myAdapter.Update(myTable10)

        DataGridView1.DataSource = myTable10
        ' Widths are set by position, so the result must have at least nine columns. Column 8
        ' holds the file path that MoveAtest reads.
        DataGridView1.Columns(0).Width = 20
        DataGridView1.Columns(1).Width = 40
        DataGridView1.Columns(2).Width = 40
        DataGridView1.Columns(3).Width = 40
        DataGridView1.Columns(4).Width = 40
        DataGridView1.Columns(5).Width = 80
        DataGridView1.Columns(6).Width = 220
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        DataGridView1.Columns(7).DefaultCellStyle.Format = "#,##0.00"
        DataGridView1.Columns(7).Width = 130
        DataGridView1.Columns(8).Width = 400
    End Sub

    Private Sub Skloni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Skloni.Click

        For ll As Integer = 0 To DataGridView1.Rows.Count - 1
            ' A row counts as chosen only when its first cell is selected. Selecting another cell
            ' in that row is not enough.
            If DataGridView1(0, ll).Selected = True Then
                MoveAtest(ll)
            End If
        Next
        cmdPrikazi_Click(Nothing, Nothing)
    End Sub

    Private Sub cmdSkloniStanje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkloniStanje.Click
        For ll As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Moves each row whose column 7 value lies within plus or minus the typed number. With
            ' 5 typed, values from -5 to 5 go. Empty text gives Val 0, so only rows with exactly
            ' zero go.
            If DataGridView1.Rows(ll).Cells(7).Value <= Val(TextBox1.Text) And DataGridView1.Rows(ll).Cells(7).Value >= Val(TextBox1.Text) * -1 Then
                MoveAtest(ll)
            End If
        Next
        cmdPrikazi_Click(Nothing, Nothing)
    End Sub

    Private Sub MoveAtest(ByVal x As Integer)
        put = DataGridView1.Rows(x).Cells(8).Value
        ImeAtesta = Path.GetFileName(put)
        ' The file keeps its name but lands in the Cuva subfolder under putAtest1.
        putdo = putAtest1 & "\Cuva\" & ImeAtesta
        Try
            ' The copy overwrites a file of the same name in Cuva. The delete runs only after the
            ' copy succeeds, so a failed copy leaves the original where it was.
            File.Copy(put, putdo, True)
            File.Delete(put)
        Catch ex As Exception
            MsgBox("GRESKA U KOPIRANJU : " & put & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cmdKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKraj.Click
        Me.Close()
    End Sub

    Private Sub frmMagPreostaliAtesti_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every resize of the form is passed to MinMaxForma.
    ''' </summary>
    Private Sub ResizeMinMax(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MinMaxForma(Me)
    End Sub
End Class
