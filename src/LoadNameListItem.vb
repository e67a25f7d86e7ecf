''' <summary>
''' Holds a name with a use count and a sort index, ordering items so higher use counts come first
''' and equal counts fall back to ascending sort index.
''' </summary>
Public Class LoadNameListItem
    Implements IComparable(Of LoadNameListItem)

    Private _name As String
    Private _useCount As Integer
    Private _sortIndex As Integer

    Public Sub New(ByVal strName As String, ByVal intUseCount As Integer, ByVal intSortIndex As Integer)
        _name = strName
        _useCount = intUseCount
        _sortIndex = intSortIndex
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property UseCount() As Integer
        Get
            Return _useCount
        End Get
    End Property

    Public ReadOnly Property SortIndex() As Integer
        Get
            Return _sortIndex
        End Get
    End Property

    Public Function IncrementUseCount() As Integer
        _useCount += 1
        Return _useCount
    End Function

    Public Function IncrementSortIndex() As Integer
        _sortIndex += 1
        Return _sortIndex
    End Function

    Public Function CompareTo(other As LoadNameListItem) As Integer Implements IComparable(Of LoadNameListItem).CompareTo
        ' Any item sorts before Nothing.
        If other Is Nothing Then
            Return -1
        End If

        If Me.UseCount = other.UseCount Then
            ' Equal counts, such as 3 and 3 with indexes 2 and 5, give 2 - 5 = -3, so index 2
            ' comes first.
            Return Me.SortIndex - other.SortIndex
        Else
            ' Negating reverses the order: counts 5 and 2 give (5 - 2) * -1 = -3, so count 5 comes
            ' first.
            Return (Me.UseCount - other.UseCount) * -1
        End If
    End Function
End Class
