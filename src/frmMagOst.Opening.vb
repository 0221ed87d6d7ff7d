' Defines the controls of a document-entry form and sets shared global state whenever the form
' opens or regains focus. Load fills the header from shared firm and `Magacin` values and disables
' several buttons. Activated points shared globals at this form and the "MagOst" table on every
' activation. When `vIspravkaGrid` is True, Activated also reloads the header through `MagCit` and
' `CitajPromene`, then clears the flag.
Option Explicit On
Partial Public Class frmMagOst
    Inherits System.Windows.Forms.Form

    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents _lbl_5 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lbl2 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lbl4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents T20 As System.Windows.Forms.TextBox
    Public WithEvents T21 As System.Windows.Forms.TextBox
    Public WithEvents cmdIspravkaZaglavlja As System.Windows.Forms.Button
    Public WithEvents cmdNov As System.Windows.Forms.Button
    Public WithEvents cmdKraj As System.Windows.Forms.Button
    Public WithEvents cmdIspravka As System.Windows.Forms.Button
    Public WithEvents cmdUnos As System.Windows.Forms.Button
    Public WithEvents cmdStampa As System.Windows.Forms.Button
    Public WithEvents lblHELP As System.Windows.Forms.Label
    Public WithEvents T13 As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents T14 As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents T15 As System.Windows.Forms.TextBox
    Public WithEvents Label22 As System.Windows.Forms.Label

    Private Sub frmMagOst_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' `vintIndexTB` is the box focused at the end of Activated, which runs after Load, so T1
        ' gets focus first.
        vintIndexTB = T1

        T0.Text = CStr(vlngSIFRA_FIRME)
        T1.Text = CStr(Magacin)
        lbl0.Text = vstrIME_FIRME
        BOJA = BackColor
        ' Print, edit, new and header-edit buttons start disabled.
        cmdStampa.Enabled = False
        cmdIspravka.Enabled = False
        cmdNov.Enabled = False
        cmdIspravkaZaglavlja.Enabled = False

    End Sub

    Private Sub frmMagOst_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Reassigned on each activation, overwriting values another form may have set in these
        ' shared globals.
        NazivForme = Me
        Mag = True
        vTabela = "MagOst"
        vTabelaP = "MagOst"
        IdiNaTxt = T16
        PosTxt = T21
        ' Reload runs once per set flag. `MagCit` reads `strSifra_cit` and yields `strNaziv_cit`,
        ' so `strSifra_cit` must be set before the call.
        If vIspravkaGrid = True Then
            T0.Text = CStr(vlngSIFRA_FIRME)
            lbl0.Text = vstrIME_FIRME
            T1.Text = CStr(vlngSIFRA_RAC)
            strSifra_cit = T1.Text
            MagCit()
            lbl2.Text = strNaziv_cit
            T2.Text = CStr(vBrojDokumenta)
            PredlozenBroj = 0
            CitajPromene()
            T12.Text = KontoStari
            lblHELP.Text = TipkeUnos
            vIspravkaGrid = False
            ' After a reload, focus goes to `IdiNaTxt` (T16) rather than T1.
            vintIndexTB = IdiNaTxt
        End If
        vintIndexTB.Focus()
    End Sub

End Class
