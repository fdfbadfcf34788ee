' Replacement for the ComponentOne FlexGrid (not served by NuGet): a DataGridView with the members
' that the Station Ordering Assistant calls. Cols(0) is the fixed row-header column, Cols(1..) the
' bound columns; rows in events are 1-based, row 0 being the fixed header row.
Imports System.ComponentModel
Imports System.Drawing

Public Delegate Sub RowColEventHandler(ByVal sender As Object, ByVal e As RowColEventArgs)

Public Class RowColEventArgs
    Inherits EventArgs

    Public ReadOnly Row As Integer
    Public ReadOnly Col As Integer

    Public Sub New(ByVal row As Integer, ByVal col As Integer)
        Me.Row = row
        Me.Col = col
    End Sub
End Class

' Style definitions as "Name=Color;Name=Color", for the styles Normal, Fixed and Highlight.
Public Class CellStyleCollection
    Friend ReadOnly Colors As New Dictionary(Of String, Color)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal definition As String)
        For Each entry As String In If(definition, "").Split(";"c)
            Dim parts() As String = entry.Split("="c)
            If parts.Length = 2 Then Colors(parts(0).Trim()) = Color.FromName(parts(1).Trim())
        Next
    End Sub
End Class

Public Class Column
    Private ReadOnly grid As C1FlexGrid
    Private ReadOnly index As Integer

    Friend Sub New(ByVal grid As C1FlexGrid, ByVal index As Integer)
        Me.grid = grid
        Me.index = index
    End Sub

    Public Property Width() As Integer
        Get
            If index = 0 Then Return grid.RowHeadersWidth
            Return grid.Columns(index - 1).Width
        End Get
        Set(ByVal value As Integer)
            ' Values below 4 are raised to 4 here, because DataGridView throws on a
            ' RowHeadersWidth below 4.
            If index = 0 Then grid.RowHeadersWidth = Math.Max(value, 4) Else grid.Columns(index - 1).Width = value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            If index = 0 Then Return grid.RowHeadersVisible
            Return grid.Columns(index - 1).Visible
        End Get
        Set(ByVal value As Boolean)
            If index = 0 Then grid.RowHeadersVisible = value Else grid.Columns(index - 1).Visible = value
        End Set
    End Property
End Class

Public Class ColumnCollection
    Private ReadOnly grid As C1FlexGrid

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Column
        Get
            Return New Column(grid, index)
        End Get
    End Property
End Class

Public Class C1FlexGrid
    Inherits DataGridView
    Implements ISupportInitialize

    Private columnInfoText As String = ""
    Private styleCollection As CellStyleCollection

    Public Event CellButtonClick As RowColEventHandler

    Public Sub New()
        AllowUserToAddRows = False
        Me.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Both init methods are empty, and this class implements ISupportInitialize again, so calls
    ''' made through that interface no longer reach DataGridView's own BeginInit and EndInit.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Public ReadOnly Property Cols() As ColumnCollection
        Get
            Return New ColumnCollection(Me)
        End Get
    End Property

    ' The bound columns as "Name,Name,...", in order; a name ending in "..." shows a cell button.
    Public Property ColumnInfo() As String
        Get
            Return columnInfoText
        End Get
        Set(ByVal value As String)
            columnInfoText = value
            AutoGenerateColumns = False
            Columns.Clear()
            For Each entry As String In value.Split(","c)
                Dim name As String = entry.Trim()
                Dim column As DataGridViewColumn
                If name.EndsWith("...") Then
                    name = name.Substring(0, name.Length - 3)
                    column = New DataGridViewButtonColumn()
                Else
                    column = New DataGridViewTextBoxColumn()
                End If
                column.Name = name
                column.HeaderText = name
                column.DataPropertyName = name
                Columns.Add(column)
            Next
        End Set
    End Property

    Public Property Styles() As CellStyleCollection
        Get
            Return styleCollection
        End Get
        Set(ByVal value As CellStyleCollection)
            styleCollection = value
            Dim color As Color
            If value.Colors.TryGetValue("Normal", color) Then DefaultCellStyle.BackColor = color
            If value.Colors.TryGetValue("Highlight", color) Then DefaultCellStyle.SelectionBackColor = color
            If value.Colors.TryGetValue("Fixed", color) Then
                ColumnHeadersDefaultCellStyle.BackColor = color
                RowHeadersDefaultCellStyle.BackColor = color
            End If
        End Set
    End Property

    Protected Overrides Sub OnCellContentClick(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellContentClick(e)
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso TypeOf Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
            RaiseEvent CellButtonClick(Me, New RowColEventArgs(e.RowIndex + 1, e.ColumnIndex + 1))
        End If
    End Sub
End Class
