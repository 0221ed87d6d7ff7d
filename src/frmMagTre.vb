' Holds the form's part of a partial class: the control fields hooked with WithEvents, plus
' class-level working fields that any method of the class can read and change between calls. The
' constructor only calls InitializeComponent, and the Dispose override releases the components
' container before disposing the form itself.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Office
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMagTre
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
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
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Sifra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cena As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Class-level Dim fields are Private. myTable1 is created with the form, so it is never
    ''' Nothing unless it is reassigned, while Red1 stays Nothing until a row is assigned.
    ''' </summary>
    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim DatKal1, DatKal2, DatKal3 As String
    ''' <summary>
    ''' These Double fields start at 0 and keep their last values between calls, so any calculation
    ''' that reads them sees whatever the previous method left there.
    ''' </summary>
    Dim RadnaCena, Taksa, Zavisni, BFV, Rabat, NFV, FZU, IznosP1 As Double
    Dim IznosP2, IznosP3, IznosP4, Porezi, NV, Marza, VBP, VpCena, VpVrednost As Double
    ''' <summary>
    ''' Both flags start False.
    ''' </summary>
    Dim vbooIspravka As Boolean
    Dim vbooPostoji As Boolean
    ''' <summary>
    ''' Both counters start at 0.
    ''' </summary>
    Dim BrojRedova, TekuciRed As Integer
    Dim gSQL As String
    Dim BOJA As Color

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if components.Dispose throws.
        Try
            ' AndAlso skips the call when components is Nothing, and a False disposing value skips
            ' releasing the managed components entirely.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
