' Typed list of CPdlInfo built on CollectionBase, whose inner list stores the items and supplies
' Count. XmlSerializer treats it as a collection through the Integer indexer and Add. Copy and
' Equals walk the items by index and hand each one to its own Copy and Equals, which gives an
' element-wise copy and an ordered comparison.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo.Parameter

<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.DetailInfo.Parameter")> Public Class CPdlInfoCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CPdlInfo
        Get
            Item = CType(MyBase.List(index), CPdlInfo)
        End Get
        Set(ByVal Value As CPdlInfo)
            MyBase.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CPdlInfo) As Integer
        Add = MyBase.List.Add(value)
    End Function

    ''' <summary>
    ''' CPdlInfo.Equals takes a CPdlInfo and does not override Object.Equals. IndexOf, Remove and
    ''' Contains therefore match only the same instance, not a copy with equal values.
    ''' </summary>
    Public Function IndexOf(ByVal value As CPdlInfo) As Integer
        IndexOf = MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CPdlInfo)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CPdlInfo) As Boolean
        Contains = MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CPdlInfoCollection
        Dim tmp As New CPdlInfoCollection
        For i As Integer = 0 To Me.Count - 1
            tmp.Add(Me.Item(i).Copy)
        Next
        Return tmp
    End Function

    Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            ' Order matters: [A, B] and [B, A] differ at index 0 and return False even though they
            ' hold the same members.
            If objInfo(i).Equals(Me(i)) = False Then
                Return False
            End If
        Next
        Return True
    End Function
End Class

End Namespace
