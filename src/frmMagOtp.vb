' Declares a Windows Forms form's controls and the form-level state its event code can share:
' labels, text boxes, a DataGridView, three DataGridViewTextBoxColumn fields, a menu strip, a
' context menu and two buttons, plus a DataTable, a DataRow slot, and String, Double, Boolean,
' Integer and Color fields. The constructor builds the controls through InitializeComponent.
' Dispose releases the designer component container before the base form cleans up.
Imports Microsoft.Office.Interop.Access
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMagOtp
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in other parts of this partial class attach handlers to these
    ''' controls with Handles clauses. Friend makes each control reachable from anywhere in the same
    ''' assembly.
    ''' </summary>
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents _lbl_16 As System.Windows.Forms.Label
    Friend WithEvents _lbl_17 As System.Windows.Forms.Label
    Friend WithEvents _lbl_18 As System.Windows.Forms.Label
    Friend WithEvents _lbl_21 As System.Windows.Forms.Label
    Friend WithEvents _lbl_22 As System.Windows.Forms.Label
    Friend WithEvents T26 As System.Windows.Forms.TextBox
    Friend WithEvents T27 As System.Windows.Forms.TextBox
    Friend WithEvents lb11 As System.Windows.Forms.Label
    Friend WithEvents LabelRK As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lb7 As System.Windows.Forms.Label
    Friend WithEvents lb8 As System.Windows.Forms.Label
    Friend WithEvents lb15 As System.Windows.Forms.Label
    Friend WithEvents lb3 As System.Windows.Forms.Label
    Friend WithEvents _lbl_6 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Zaglavlje As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmdKraj As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents KarticaRobeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LagerListaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NovToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DopuniDokumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IspraviDokumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IspraviZaglavljeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampajDokumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrisiStavkuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbKontoA As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Sifra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents T28 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents T21 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents T22 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents T23 As System.Windows.Forms.TextBox
    Friend WithEvents T25 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblVozac As System.Windows.Forms.Label
    Friend WithEvents cmdStampaAtesta As System.Windows.Forms.Button

    ''' <summary>
    ''' Class-level Dim fields are Private. This table is created by its field initializer before
    ''' the constructor body runs, so it is never Nothing once the form exists.
    ''' </summary>
    Dim myTable1 As New DataTable

    ''' <summary>
    ''' Holds Nothing until code assigns a row, so any use before that assignment raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim Red1 As DataRow
    ''' <summary>
    ''' These String fields also start as Nothing rather than as an empty string.
    ''' </summary>
    Dim DatKal1 As String
    Dim DatKal2 As String
    Dim DatKal3 As String

    ''' <summary>
    ''' Every Double field below starts at 0 until code assigns it.
    ''' </summary>
    Dim RadnaCena As Double

    Dim Taksa As Double
    Dim Zavisni As Double
    Dim BFV As Double
    Dim Rabat As Double
    Dim NFV As Double
    Dim FZU As Double
    Dim IznosP1 As Double
    Dim IznosP2 As Double
    Dim IznosP3 As Double
    Dim IznosP4 As Double
    Dim Porezi As Double
    Dim NV As Double
    Dim Marza As Double
    Dim VBP As Double
    Dim VpCena As Double
    Dim VpVrednost As Double

    ''' <summary>
    ''' Both flags start False.
    ''' </summary>
    Dim vbooIspravka As Boolean
    Dim vbooPostoji As Boolean


    ''' <summary>
    ''' The counters start at 0. gSQL starts as Nothing.
    ''' </summary>
    Dim BrojRedova As Integer
    Dim TekuciRed As Integer
    Dim gSQL As String
    ''' <summary>
    ''' Color is a structure, so this field starts as Color.Empty rather than Nothing.
    ''' </summary>
    Dim BOJA As Color

    ''' <summary>
    ''' Field initializers such as the one for myTable1 run before this body. Controls exist only
    ''' after InitializeComponent returns, so any code that touches them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched.
            ' components stays Nothing when no designer component was added to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposes its child controls and releases its window handle here.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
