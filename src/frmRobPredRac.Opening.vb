' Fills the form's header fields and greys out the print, correction, new, header-correction and
' delete commands on load, then sets Rezrvacija. Each activation points shared globals at this
' form, the RobPredRac table, T21 and T27. When vIspravkaGrid is set, it reloads the firm, the
' warehouse, the document number and the changes, then clears the flag so this reload runs once.
' Focus always ends on vintIndexTB.
Partial Public Class frmRobPredRac

    Public WithEvents cmdNov As System.Windows.Forms.Button
    Public WithEvents cmdKraj As System.Windows.Forms.Button
    Public WithEvents cmdIspravka As System.Windows.Forms.Button
    Public WithEvents cmdUnos As System.Windows.Forms.Button
    Public WithEvents cmdStampa As System.Windows.Forms.Button
    Public WithEvents _lbl_22 As System.Windows.Forms.Label
    Public WithEvents T22 As System.Windows.Forms.TextBox
    Public WithEvents Label26 As System.Windows.Forms.Label


    Private Sub frmRobPredRac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives the final Focus call in the Activated handler a target on first activation.
        vintIndexTB = T1
        Me.T0.Text = vlngSIFRA_FIRME
        Me.lb0.Text = vstrIME_FIRME

        'toobar dugmad enabled ili disabled

        Me.T1.Text = Magacin
        BOJA = Me.BackColor

        Me.cmdStampa.Enabled = False
        Me.cmdIspravka.Enabled = False
        Me.cmdNov.Enabled = False
        Me.cmdIspravkaZaglavlja.Enabled = False


        Me.StampajDokumentToolStripMenuItem.Enabled = False
        Me.IspraviDokumentToolStripMenuItem.Enabled = False
        Me.NovToolStripMenuItem.Enabled = False
        Me.IspraviZaglavljeToolStripMenuItem.Enabled = False
        Me.BrisiStavkuToolStripMenuItem.Enabled = False


        '5.1.2012 ponistio povrdu kupoprodaje
        Me.DopuniDokumentToolStripMenuItem.Enabled = False
        Rezrvacija = True
    End Sub


    Private Sub frmRobPredRac_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        NazivForme = Me
        vTabela = "RobPredRac"
        vTabelaP = "RobPredRac"

        IdiNaTxt = T21
        PosTxt = T27
        If vIspravkaGrid Then
            Me.T0.Text = vlngSIFRA_FIRME
            Me.lb0.Text = vstrIME_FIRME
            Me.T1.Text = vlngSIFRA_RAC
            strSifra_cit = T1.Text
            ' strSifra_cit is set just before MagCit, and strNaziv_cit is read right after it.
            MagCit()
            Me.lb2.Text = strNaziv_cit
            Me.T2.Text = vBrojDokumenta
            PredlozenBroj = 0
            CitajPromene()
            Me.T20.Text = KontoStari
            Me.lblHELP.Text = TipkeUnos
            ' Cleared here so later activations only move the focus.
            vIspravkaGrid = False
            vintIndexTB = IdiNaTxt ' T21
        End If
        vintIndexTB.Focus()

    End Sub

End Class
