' Replacement for the commercial C1TrueDBGrid control, which no package registry serves. It is
' WinForms' DataGridView with only the members that Form1 sets or reads; the grid does the real
' work of showing the bound table. Layout and print settings are kept but not applied.

Public Enum TabActionEnum
    ColumnNavigation
End Enum

Public Class PreviewInfo
    Public Property Location As Point
    Public Property Size As Size
    Public Property ZoomFactor As Double
End Class

Public Class PrintInfo
    Public Property PageSettings As Printing.PageSettings
End Class

Public Class C1TrueDBGrid
    Inherits DataGridView

    Public Property AlternatingRows As Boolean
    Public Property FetchRowStyles As Boolean
    Public Property FilterBar As Boolean
    Public Property GroupByCaption As String
    Public ReadOnly Property Images As New List(Of Image)
    Public ReadOnly Property PreviewInfo As New PreviewInfo
    Public ReadOnly Property PrintInfo As New PrintInfo
    Public Property RecordSelectorWidth As Integer
    Public Property TabAction As TabActionEnum
    Public Property PropBag As String

    Public Sub New()
        ' Rows then counts the data rows only, without the placeholder for a new row.
        AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' A DataMember that names the bound DataTable itself means that table, which the grid already
    ''' shows; DataGridView would look for a child list of that name and throw.
    ''' </summary>
    Public Shadows Property DataMember As String
        Get
            Return MyBase.DataMember
        End Get
        Set(ByVal value As String)
            If Not (TypeOf DataSource Is DataTable AndAlso DataSource.TableName = value) Then MyBase.DataMember = value
        End Set
    End Property

    ''' <summary>The grid has one split, the grid itself.</summary>
    Public ReadOnly Property Splits(ByVal index As Integer) As C1TrueDBGrid
        Get
            Return Me
        End Get
    End Property
End Class
