' Typed list of CConstraintsDataInf built on CollectionBase: members cast to and from the inner
' List, Copy clones each element, and Equals compares element by element.
Imports System.Collections

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device")> _
Public Class CConstraintsDataList : Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the inner
            ' list.
            Return CType(List.Item(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As Constraints.CConstraintsDataInf)
            List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' ディープコピー
    ''' </summary>
    ''' <returns>ディープコピーされたオブジェクト</returns>
    Public Function Copy() As CConstraintsDataList
        Dim retObj As New CConstraintsDataList

        Dim i As Integer

        For i = 0 To Me.Count - 1 Step 1
            ' Elements are copied in index order, so the copy keeps the order that Equals compares
            ' by position.
            retObj.Add(Me.Item(i).Copy())
        Next

        Return retObj

    End Function

    ''' <summary>
    ''' プロパティの比較
    ''' </summary>
    ''' <returns>True 一致した場合 False 一致しなかった場合</returns>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        If objInfo Is Nothing Then Return False

        ' Lists of different length are unequal, two empty lists are equal, and the same elements
        ' in a different order are unequal.
        If (objInfo.Count() <> Me.Count) Then Return False


        Dim i As Integer

        For i = 0 To Me.Count - 1 Step 1
            ' The argument's element is the receiver here, so its Equals decides each pair and it
            ' must not be Nothing.
            If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then Return False
        Next


        Return True

    End Function

End Class
