' Declares a Windows Forms form with a grid of six text columns, several labels, and form-level
' working state: a data table and row, three strings, seventeen Double fields, two flags, two
' counters, a query string and a colour. The constructor calls InitializeComponent, and the
' Dispose override releases the component container before base disposal.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports VB = Microsoft.VisualBasic
Imports MyDataReader = System.Data.SqlClient.SqlDataReader
Imports MySQL = System.Data.SqlClient.SqlConnection
Imports MySqlCommand = System.Data.SqlClient.SqlCommand

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMagOst
    Inherits System.Windows.Forms.Form

    Dim myTable1 As New DataTable
    Dim Red1 As DataRow
    Dim DatKal1, DatKal2, DatKal3 As String
    ''' <summary>
    ''' In VB.NET every name before As shares that type, so all seventeen are Double and start at 0.
    ''' </summary>
    Dim RadnaCena, Taksa, Zavisni, BFV, Rabat, NFV, FZU, _
       IznosP1, IznosP2, IznosP3, IznosP4, Porezi, NV, Marza, VBP, VpCena, VpVrednost As Double

    ''' <summary>
    ''' Both flags start False, as do all Boolean fields.
    ''' </summary>
    Private vbooIspravka, vbooPostoji As Boolean
    Private BrojRedova, TekuciRed As Integer
    Private gSQL As String
    Private BOJA As System.Drawing.Color

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if releasing the components throws.
        Try
            ' The container is released only on explicit disposal and only when it exists,
            ' avoiding a null reference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind events, and reassigning the field moves those handlers
    ''' to the new control.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblStanje As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents SifArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ulaz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Izlaz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dug As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pot As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lb12 As System.Windows.Forms.Label

#End Region

End Class
