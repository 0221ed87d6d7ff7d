''' <summary>Document lists and printing.</summary>
Public Class DokumentiTests

    <Fact>
    Public Sub List_ShowsTheObjectsDocuments_OpensThemAndPrintsARange()
        Dim put = NovaBaza()
        Prijavljen(put)
        ' The four rows are lines of three documents: document 1 of Magacin 100 with two lines,
        ' document 2 of Magacin 100, and document 7 of Magacin 200. All of them belong to partner
        ' 10, which is inserted first.
        Izvrsi(put, "INSERT INTO MatKomitent (Sifra, Naziv) VALUES (10, 'Kupac'); " &
                    "INSERT INTO MagOtp (Firma, Magacin, BrojDokumenta, RB, SifKomitenta, DatDokumenta, Konto) VALUES (1, 100, 1, 1, 10, '2026-01-05 00:00:00', '1320'); " &
                    "INSERT INTO MagOtp (Firma, Magacin, BrojDokumenta, RB, SifKomitenta, DatDokumenta, Konto) VALUES (1, 100, 1, 2, 10, '2026-01-05 00:00:00', '1320'); " &
                    "INSERT INTO MagOtp (Firma, Magacin, BrojDokumenta, RB, SifKomitenta, DatDokumenta, Konto) VALUES (1, 100, 2, 1, 10, '2026-01-06 00:00:00', '1320'); " &
                    "INSERT INTO MagOtp (Firma, Magacin, BrojDokumenta, RB, SifKomitenta, DatDokumenta, Konto) VALUES (1, 200, 7, 1, 10, '2026-01-06 00:00:00', '1320');")
        Dim glavni = CType(Podrazumevana("frmMagacinsko"), frmMagacinsko)
        Dim lista As Form = Nothing
        ' The handler is registered before the menu click at the end of the test, and everything
        ' in it runs against the opened list dialog d. The nested handlers below are likewise
        ' registered before the button that opens their dialog.
        UDijalogu(Sub(d)
                      lista = d
                      Aktiviraj(d)
                      Dim grid = CType(d.Controls("DataGridView1"), DataGridView)
                      ' Two grid rows are expected from the four inserted lines.
                      Assert.Equal(2, grid.Rows.Count)
                      Assert.Equal("Otpremnice", d.Text)
                      ' Print of the listed range: frmRobStampaDok with rptMagOtp.
                      Dim izvestaj As String = Nothing
                      UDijalogu(Sub(s)
                                    CType(s.Controls("cmdPrikazi"), Button).PerformClick()
                                    izvestaj = Viewer(s)
                                End Sub)
                      CType(d.Controls("cmdStampa"), Button).PerformClick()
                      Assert.Contains("Report: rptMagOtp", izvestaj)
                      ' The expected filter names Magacin 100 with document numbers from 1 to 7.
                      Assert.Contains("{MagOtp.Magacin}=100 and {MagOtp.BrojDokumenta}>=1 and {MagOtp.BrojDokumenta}<=7", izvestaj)
                      ' Open: the chosen document is loaded into its editor.
                      Dim urednik As frmMagOtp = Nothing
                      Dim broj As Integer
                      UDijalogu(Sub(o)
                                    urednik = o
                                    broj = vBrojDokumenta
                                End Sub)
                      ' OnCellEnter is protected, so it is invoked through reflection. Column 0 of
                      ' row 1 makes the second listed document current before cmdIspravka opens
                      ' it.
                      GetType(DataGridView).GetMethod("OnCellEnter", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(0, 1)})
                      CType(d.Controls("cmdIspravka"), Button).PerformClick()
                      ' vBrojDokumenta is captured inside the editor's handler, so this checks
                      ' that the editor received the number shown in the grid's second row.
                      Assert.Equal(CInt(grid.Rows(1).Cells(0).Value), broj)
                      Assert.NotNull(urednik)
                  End Sub)
        ' This click opens the list and so drives every assertion above; lista stays Nothing if no
        ' dialog appeared.
        glavni.OtpremniceToolStripMenuItem.PerformClick()
        Assert.NotNull(lista)
    End Sub
End Class
