''' <summary>Other movements: a line changes its lot by its in, out, debit and credit.</summary>
Public Class OstaleTests

    ''' <summary>
    ''' Reads one column of the only seeded lot: lot 5 of article A at place R1, year 26, konto
    ''' 1320, object 100, firm 1. The lot starts at in 10, out 0, debit 100 and credit 0.
    ''' </summary>
    Private Function Lot(ByVal put As String, ByVal kolona As String) As Object
        Return Upit(put, "SELECT " & kolona & " FROM MagCene WHERE Firma = 1 AND Magacin = 100 AND Konto = '1320' AND RegalnoMesto = 'R1' AND GODINA = 26 AND BROJNABAVKE = 5 AND SifArtikla = 'A'")
    End Function

    <Fact>
    Public Sub OtherMovement_LineChangesItsLotByInAndOut_DeletionReversesIt_LabelsOpenMasterData()
        Dim put = NovaBaza()
        Prijavljen(put)
        Izvrsi(put, "INSERT INTO MatKonto (Sifra, Naziv, IndAnal, DinDev) VALUES ('1320', 'Roba', 0, 0); INSERT INTO MatVp VALUES (3, 'Visak', ''); INSERT INTO MatVd VALUES (3, 'Ostalo', 1); " &
                    "INSERT INTO MatKomitent (Sifra, Naziv, Mesto, PDV, PIB) VALUES (10, 'Kupac', 'Nis', 'DA', '1'); INSERT INTO MatArtikla VALUES (1, 'A', 'Vijak', 'kom', 1, 1, 0, 0, 0, 0, 0, ''); " &
                    "INSERT INTO MagCene (Firma, Magacin, Konto, RegalnoMesto, GODINA, BROJNABAVKE, SifArtikla, DatVeliko, CenaVeliko, MarzaVeliko, Ztv, Ulaz, Izlaz, Dug, Pot, NabCena, Bpos, Imar, Omar, MarzaIznos) VALUES (1, 100, '1320', 'R1', 26, 5, 'A', '2026-01-02 00:00:00', 10, 0, 0, 10, 0, 100, 0, 10, 0, 0, 0, 0);")
        ' Grid correction is switched off and the user is set to admin before the form is created.
        vIspravkaGrid = False : vstrKORISNIK = "admin"
        Dim f As New frmMagOst
        f.Show()
        Aktiviraj(f)
        Upisi(f.T1, "100")
        Assert.Equal("1", f.T2.Text)
        Upisi(f.T2, "1")
        Upisi(f.T3, "")
        ' Entering each field's own text again accepts the value the form prefilled.
        For Each v In {f.T4, f.T5, f.T6}
            Upisi(v, v.Text)
        Next
        Upisi(f.T7, "3") : Upisi(f.T8, "3") : Upisi(f.T9, f.T9.Text) : Upisi(f.T10, "10") : Upisi(f.T11, "0") : Upisi(f.T12, "1320")
        f.T16.Text = "A"
        ' Once F1 opens the lot list, the handler picks the first lot row by double-click.
        UDijalogu(Sub(d)
                      Dim grid = CType(d.Controls.Find("DataGridView1", True)(0), DataGridView)
                      GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(0, 0)})
                  End Sub)
        Pritisni(f.T16, Keys.F1)
        Aktiviraj(f)
        Upisi(f.T16, "A")
        ' The stock shown is the lot's 10 in less 0 out.
        Assert.Equal("10", f.lblStanje.Text)
        Upisi(f.T17, "4") : Upisi(f.T18, "1") : Upisi(f.T19, "10")
        ' With 10 in T19, T20 and T21 come out as 4 × 10 and 1 × 10.
        Assert.Equal({"40", "10"}, {f.T20.Text, f.T21.Text})
        Upisi(f.T20, f.T20.Text) : Upisi(f.T21, f.T21.Text)
        ' Saving adds to the lot: in 10 + 4 = 14, out 0 + 1 = 1, debit 100 + 40 = 140, credit 0 +
        ' 10 = 10.
        Assert.Equal(14.0, Lot(put, "Ulaz"))
        Assert.Equal(1.0, Lot(put, "Izlaz"))
        Assert.Equal(140.0, Lot(put, "Dug"))
        Assert.Equal(10.0, Lot(put, "Pot"))

        Dim otvoren As String = Nothing
        UDijalogu(Sub(d) otvoren = d.Name)
        ' OnMouseDoubleClick is protected, so L3 is double-clicked through reflection; the dialog
        ' that opens is expected to be frmMatKomitent.
        GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.L3, {New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)})
        Aktiviraj(f)
        Assert.Equal("frmMatKomitent", otvoren)

        ' F6 takes the line for correction and F11 deletes it. The lot's in and out then return to
        ' 10 and 0.
        Pritisni(f.T16, Keys.F6)
        Pritisni(f.T17, Keys.F11)
        Assert.Equal(0L, Upit(put, "SELECT COUNT(*) FROM MagOst"))
        Assert.Equal(10.0, Lot(put, "Ulaz"))
        Assert.Equal(0.0, Lot(put, "Izlaz"))
        f.Close()
    End Sub
End Class
