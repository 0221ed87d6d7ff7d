' Sets up a document-entry form for the MagTre table and keeps its header in step with shared
' module-level variables. Loading fills the company and storage fields and disables the print,
' edit, new and header-edit commands. Each activation publishes this form, the table names and the
' focus targets to shared variables. When vIspravkaGrid is set, activation rebuilds the header
' from shared values through MagCit, CitajPromene and KontoCit, then clears the flag, and focus
' always ends on the text box held in vintIndexTB.
Partial Public Class frmMagTre
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdIspravkaZaglavlja As System.Windows.Forms.Button
    Public WithEvents cmdNov As System.Windows.Forms.Button
    Public WithEvents cmdKraj As System.Windows.Forms.Button
    Public WithEvents cmdIspravka As System.Windows.Forms.Button
    Public WithEvents cmdUnos As System.Windows.Forms.Button
    Public WithEvents cmdStampa As System.Windows.Forms.Button
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents lblHELP As System.Windows.Forms.Label
    Public WithEvents T16 As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label

    Private Sub frmMagTre_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        vintIndexTB = Me.T1
        Me.T0.Text = vlngSIFRA_FIRME
        Me.lb0.Text = vstrIME_FIRME
        Me.T1.Text = Magacin
        BOJA = Me.BackColor

        ' These commands and their menu items start disabled, and nothing in this form turns them
        ' back on.
        Me.cmdStampa.Enabled = False
        Me.cmdIspravka.Enabled = False
        Me.cmdNov.Enabled = False
        Me.cmdIspravkaZaglavlja.Enabled = False

        Me.StampajDokumentToolStripMenuItem.Enabled = False
        Me.IspraviDokumentToolStripMenuItem.Enabled = False
        Me.NovToolStripMenuItem.Enabled = False
        Me.IspraviZaglavljeToolStripMenuItem.Enabled = False
        Me.BrisiStavkuToolStripMenuItem.Enabled = False
        Me.DopuniDokumentToolStripMenuItem.Enabled = False

    End Sub

    Private Sub frmMagTre_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Mag = True
        NazivForme = Me

        vTabela = "MagTre"
        vTabelaP = "MagTre"

        IdiNaTxt = Me.T13
        PosTxt = Me.T16


        ' The header is rebuilt only while this flag is set, and it is cleared below, so later
        ' activations leave the fields alone.
        If vIspravkaGrid = True Then



            T0.Text = vlngSIFRA_FIRME
            lb0.Text = vstrIME_FIRME
            T1.Text = vlngSIFRA_RAC
            strSifra_cit = Me.T1.Text
            Call MagCit()

            ' The name from MagCit is copied here before KontoCit runs, because strNaziv_cit is
            ' read again afterwards for lb3.
            lb2.Text = strNaziv_cit
            T2.Text = vBrojDokumenta
            PredlozenBroj = 0

            Call CitajPromene()

            T12.Text = KontoStari
            strIndikator_cit = ""
            strSifra_cit = T12.Text
            Call KontoCit()
            lb3.Text = strNaziv_cit

            Me.lblHELP.Text = TipkeUnos

            vIspravkaGrid = False
            ' After a rebuild, focus goes to T13 instead of T1, the target set at load.
            vintIndexTB = IdiNaTxt

        End If
        vintIndexTB.Focus()

    End Sub

End Class
