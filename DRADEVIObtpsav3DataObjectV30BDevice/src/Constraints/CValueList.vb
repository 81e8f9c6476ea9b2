' Keeps an ordered, typed list of CValueInf on CollectionBase, which CTargetInf and CTriggerInf
' hold as their value lists. Copy and Equals go item by item through CValueInf's own Copy and
' Equals and keep the order.
Imports System

Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
Public Class CValueList
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The index must be 0 to Count-1. Setting an entry to Nothing is refused by CollectionBase
    ''' validation.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CValueInf
        Get
            Return (CType(List(index), CValueInf))
        End Get
        Set(ByVal Value As CValueInf)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CValueInf) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove use the inner list's Object.Equals, which CValueInf does not
    ''' override. They therefore match the same object instance, not a different item that holds the
    ''' same value.
    ''' </summary>
    Public Function IndexOf(ByVal value As CValueInf) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CValueInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CValueInf) As Boolean
        Return (List.Contains(value))
    End Function

    Public Function Copy() As CValueList
        Dim myCopyList As CValueList
        Dim ii As Integer

        myCopyList = New CValueList

        ' A Count of 0 runs no passes and returns an empty list. Otherwise each item is copied in
        ' order, so the indexes match the original.
        For ii = 0 To Me.Count - 1
            myCopyList.Add(Item(ii).Copy())
        Next

        Copy = myCopyList
    End Function

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CValueList) As Boolean
        Dim intLp As Integer = 0

        '比較相手がnullならFalse
        If (objInfo Is Nothing) = True Then
            Equals = False
            Exit Function
        Else
            '一応数が同じ？
            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If
            '各要素の比較
            For intLp = 0 To Me.Count - 1
                ' Compares the argument's item with ours at each index, so the lists must hold
                ' equal values in the same order. For example, ["a","b"] against ["b","a"] fails
                ' at index 0.
                If objInfo(intLp).Equals(Item(intLp)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next intLp
            Equals = True
        End If
    End Function

End Class

End Namespace
