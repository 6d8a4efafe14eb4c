' Sorts objects by one named public property, read through reflection, so an ArrayList or any
' other IComparer consumer can order them. The constructors fix the property name and direction,
' and both stay settable through properties afterwards.
Imports System.Collections
Imports System.Reflection
Imports System.Windows.Forms

Public Class ArrayListComparer : Implements IComparer
    Private _propertyToSort As String
    Private _sortOrder As SortOrder

    Public Sub New(ByVal propertyToSort As String)
        ' Defaults to ascending order.
        Me.New(propertyToSort, SortOrder.Ascending)
    End Sub

    Public Sub New(ByVal propertyToSort As String, ByVal sortOrder As SortOrder)
        _propertyToSort = propertyToSort
        _sortOrder = sortOrder
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' The property is looked up on x's runtime type and that same PropertyInfo then reads y.
        Dim propertyInfo As PropertyInfo = x.GetType().GetProperty(PropertyToSort)

        ' SortOrder.None makes every pair equal. Values are compared late bound, so the result
        ' follows their runtime types.
        If SortOrder = SortOrder.None OrElse propertyInfo.GetValue(x, Nothing) = propertyInfo.GetValue(y, Nothing) Then
            Return 0
        ElseIf propertyInfo.GetValue(x, Nothing) > propertyInfo.GetValue(y, Nothing) Then
            If SortOrder = SortOrder.Ascending Then
                Return 1
            Else : Return -1
            End If
        Else
            If SortOrder = SortOrder.Ascending Then
                Return -1
            Else : Return 1
            End If
        End If
    End Function

    Public Property SortOrder() As SortOrder
        Get
            Return _sortOrder
        End Get
        Set(ByVal Value As SortOrder)
            _sortOrder = Value
        End Set
    End Property

    Public Property PropertyToSort() As String
        Get
            Return _propertyToSort
        End Get
        Set(ByVal Value As String)
            _propertyToSort = Value
        End Set
    End Property
End Class
