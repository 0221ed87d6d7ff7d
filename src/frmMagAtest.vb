Imports System.IO
''' <summary>
''' Loads images for the lines of one document into an in-memory table and shows them in a Crystal
''' report viewer. It reads MagOtp rows for the current firm, warehouse and document number. From
''' each row it builds a file name, and it loads each matching JPG under putAtest1 as bytes. If the
''' folder is missing or no image is found, the form cancels itself through a posted DialogResult.
''' </summary>
Public Class frmMagAtest
    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim BrojRedova As Integer
    Dim gSQL As String
    Private Sub frmRobAtest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim DS As New DataSet1
        With DS
            Dim dtWriteTable As DataTable
            Dim dcSifra As DataColumn
            Dim dcSlika As DataColumn
            Dim drNewRow As DataRow

            ' The report is bound to DS.Tables(1) below, so this table's position among DataSet1's
            ' tables must stay in step with that index.
            dtWriteTable = .Tables.Add("Items")
            dcSifra = dtWriteTable.Columns.Add("Sifra", Type.GetType("System.String"))
            dcSlika = dtWriteTable.Columns.Add("Slika", Type.GetType("System.Byte[]"))
            ' RB is later filled with the image's full path, not a row number.
            dcSifra = dtWriteTable.Columns.Add("RB", Type.GetType("System.String"))

            putAtest = ""
            If Not IO.Directory.Exists(putAtest1) Then
                MsgBox("Ne postoji forler Atest na adresi " & putAtest1, MsgBoxStyle.Information, " Kreirajte folder Atest")
                ' Mono ends a dialog closed in Load only from its running loop, so the close is posted.
                Me.BeginInvoke(New MethodInvoker(Sub() Me.DialogResult = Windows.Forms.DialogResult.Cancel))
            Else
                gSQL = "SELECT * FROM MagOtp WHERE Firma =" & vlngSIFRA_FIRME & " AND Magacin =" & Magacin & " AND BrojDokumenta =" & AtestBrDok & " ORDER BY RB"
                CitajTabelu1(myTable1, gSQL, " ")
                ' BrojRedovaW1 is read right after CitajTabelu1 and taken as the row count of that
                ' read.
                BrojRedova = BrojRedovaW1
                Dim Artikal As String
                Dim Dozvola As Boolean
                For I As Integer = 0 To BrojRedova - 1
                    Dim WorkingImage1 As Image
                    Dim oStream As New MemoryStream
                    Red1 = myTable1.Rows(I)
                    ' For example, GODINA 24, Magacin 1, BROJNABAVKE 45 and SifArtikla A7 give
                    ' 24-1-45-A7, so the file looked for is 24-1-45-A7.jpg.
                    Artikal = Red1.Item("GODINA") & "-" & Red1.Item("Magacin") & "-" & Red1.Item("BROJNABAVKE") & "-" & Red1.Item("SifArtikla")
                    putAtest = putAtest1 & "\" & Artikal & ".jpg"
                    If IO.File.Exists(putAtest) Then
                        ' Backslashes are swapped for the platform separator only here, while the
                        ' Exists check uses the unswapped path.
                        WorkingImage1 = Image.FromFile(putAtest.Replace("\", IO.Path.DirectorySeparatorChar))
                        ' Copying the image into memory before Dispose lets the file be released
                        ' while its bytes stay in the row.
                        WorkingImage1.Save(oStream, WorkingImage1.RawFormat)
                        WorkingImage1.Dispose()
                        Dim myImageBytes1() As Byte = oStream.ToArray
                        drNewRow = dtWriteTable.NewRow
                        drNewRow.Item("Sifra") = Red1.Item("SifArtikla")
                        drNewRow.Item("Slika") = myImageBytes1
                        drNewRow.Item("RB") = putAtest
                        dtWriteTable.Rows.Add(drNewRow)
                        Dozvola = True
                    End If
                    oStream.Close()
                Next I
                ' Dozvola is set only when at least one file was found, so with no images the
                ' report is never built.
                If Not Dozvola Then
                    DS.Clear()
                    Me.BeginInvoke(New MethodInvoker(Sub() Me.DialogResult = Windows.Forms.DialogResult.Cancel))
                Else
                    Dim rptDocument As New rptRobAtest
                    rptDocument.SetDataSource(DS.Tables(1))
                    Me.CrystalReportViewer1.ReportSource = rptDocument
                    Me.CrystalReportViewer1.DisplayGroupTree = False
                    Me.CrystalReportViewer1.Refresh()
                End If
            End If
        End With
    End Sub
    Private Sub frmRobAtest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call CloseMinForma(Me)
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub ResizeMinMax(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call MinMaxForma(Me)
    End Sub
End Class
