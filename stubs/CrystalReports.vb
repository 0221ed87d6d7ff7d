' Stand-in for Crystal Reports (CrystalDecisions.*), which cannot be had here: a report renderer
' is not rebuilt. The report classes and the viewer keep what the program hands them, and the
' viewer shows it as text: report class, selection formula, parameters, connection and the rows
' given by SetDataSource. No formula is evaluated.

Namespace Global.CrystalDecisions.Shared

    Public Enum SortFieldType
        RecordSortField = 0
        GroupSortField = 1
    End Enum

    Public Enum SortDirection
        AscendingOrder = 0
        DescendingOrder = 1
    End Enum

    Public Class ParameterDiscreteValue
        Public Value As Object
    End Class

    Public Class ParameterValues
        Inherits System.Collections.Generic.List(Of ParameterDiscreteValue)
    End Class

End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ConnectionInfo
        Public Server, Database As String

        Public Sub SetConnection(ByVal server As String, ByVal database As String, ByVal integratedSecurity As Boolean)
            Me.Server = server
            Me.Database = database
        End Sub
    End Class

    ''' <summary>A list that makes its items on first use, as the report's own collections hold them.</summary>
    Public Class RastucaLista(Of T As New)
        Private ReadOnly stavke As New System.Collections.Generic.List(Of T)

        ''' <summary>
        ''' Reading past the end adds new items up to the index, so Count grows on reads. The
        ''' library's collections throw for an index that does not exist.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                While stavke.Count <= index
                    stavke.Add(New T)
                End While
                Return stavke(index)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return stavke.Count
            End Get
        End Property
    End Class

    Public Class DatabaseFieldDefinition
        Public Name, TableName As String
    End Class

    Public Class DatabaseFieldDefinitions
        Private ReadOnly tabela As String

        Public Sub New(ByVal tabela As String)
            Me.tabela = tabela
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As DatabaseFieldDefinition
            Get
                Return New DatabaseFieldDefinition With {.Name = name, .TableName = tabela}
            End Get
        End Property
    End Class

    Public Class Table
        Public ReadOnly Fields As DatabaseFieldDefinitions

        Public Sub New(ByVal name As String)
            Fields = New DatabaseFieldDefinitions(name)
        End Sub
    End Class

    Public Class Tables
        Default Public ReadOnly Property Item(ByVal name As String) As Table
            Get
                Return New Table(name)
            End Get
        End Property
    End Class

    Public Class Database
        Public ReadOnly Tables As New Tables
    End Class

    Public Class SortField
        Public SortType As CrystalDecisions.Shared.SortFieldType = CrystalDecisions.Shared.SortFieldType.GroupSortField
        Public Field As DatabaseFieldDefinition
        Public SortDirection As CrystalDecisions.Shared.SortDirection
    End Class

    Public Class DataDefinition
        Public ReadOnly SortFields As New RastucaLista(Of SortField)
    End Class

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Public RecordSelectionFormula As String = ""
        Public ReadOnly DataSourceConnections As New RastucaLista(Of ConnectionInfo)
        Public ReadOnly Database As New Database
        Public ReadOnly DataDefinition As New DataDefinition
        Public ReadOnly Parameters As New System.Collections.Generic.Dictionary(Of String, CrystalDecisions.Shared.ParameterValues)
        Public DataSource As System.Data.DataTable

        Public Sub SetParameterValue(ByVal name As String, ByVal value As CrystalDecisions.Shared.ParameterValues)
            Parameters(name) = value
        End Sub

        Public Sub SetDataSource(ByVal table As System.Data.DataTable)
            DataSource = table
        End Sub

        ''' <summary>What the viewer shows: everything the program handed this report.</summary>
        Public Function Opis() As String
            Dim s As New System.Text.StringBuilder
            s.AppendLine("Report: " & Me.GetType.Name)
            s.AppendLine("RecordSelectionFormula: " & RecordSelectionFormula)
            For Each p In Parameters
                For Each v In p.Value
                    s.AppendLine("Parameter " & p.Key & " = " & Convert.ToString(v.Value))
                Next
            Next
            If DataSourceConnections.Count > 0 Then
                s.AppendLine("Connection: " & DataSourceConnections(0).Server & " / " & DataSourceConnections(0).Database)
            End If
            ' Index 1, the second sort field, is the one shown. Reading it adds empty entries 0
            ' and 1 when none were set, so nothing is printed until the program gives that entry a
            ' Field.
            Dim sort = DataDefinition.SortFields(1)
            If sort.Field IsNot Nothing Then
                s.AppendLine("Sort: {" & sort.Field.TableName & "." & sort.Field.Name & "} " & sort.SortDirection.ToString)
            End If
            If DataSource IsNot Nothing Then
                s.AppendLine("Rows of " & DataSource.TableName & ": " & DataSource.Rows.Count)
                For Each r As System.Data.DataRow In DataSource.Rows
                    Dim polja As New System.Collections.Generic.List(Of String)
                    For Each col As System.Data.DataColumn In DataSource.Columns
                        If TypeOf r(col) Is Byte() Then
                            polja.Add(col.ColumnName & "=<" & CType(r(col), Byte()).Length & " bytes>")
                        Else
                            polja.Add(col.ColumnName & "=" & Convert.ToString(r(col)))
                        End If
                    Next
                    s.AppendLine("  " & String.Join("; ", polja))
                Next
            End If
            Return s.ToString
        End Function
    End Class

End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.TextBox

        Public ActiveViewIndex As Integer
        Public SelectionFormula As String = ""
        Public ViewTimeSelectionFormula As String = ""
        Public DisplayGroupTree As Boolean
        Private izvor As Object

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = System.Windows.Forms.ScrollBars.Both
        End Sub

        Public Property ReportSource() As Object
            Get
                Return izvor
            End Get
            Set(ByVal value As Object)
                izvor = value
                Prikazi()
            End Set
        End Property

        ''' <summary>
        ''' Ignored here; the library's viewer changes its zoom level.
        ''' </summary>
        Public Sub Zoom(ByVal procenat As Integer)
        End Sub

        Public Overrides Sub Refresh()
            Prikazi()
            MyBase.Refresh()
        End Sub

        Private Sub Prikazi()
            Dim rpt = TryCast(izvor, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If rpt Is Nothing Then
                Text = ""
            Else
                ' The TextBox needs CR LF. After the first Replace a line ending in vbCrLf reads
                ' vbCr & vbCrLf, and the second Replace turns it back into vbCrLf, while a bare
                ' vbLf ends as vbCrLf.
                Text = rpt.Opis().Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)
            End If
        End Sub
    End Class

End Namespace
