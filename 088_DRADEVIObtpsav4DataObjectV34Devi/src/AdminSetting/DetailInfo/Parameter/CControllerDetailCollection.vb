' Holds an ordered list of CControllerInfo entries on top of CollectionBase. XmlSerializer writes
' and rebuilds the list through the integer indexer and the public Add method. Copy builds a new
' collection from per-element copies. Equals compares two collections element by element in index
' order. Both rely on CControllerInfo's own Copy and Equals.
Option Explicit On

Imports System
Imports System.Collections
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(Namespace:="DataObjectV34.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerDetailCollection
        Inherits System.Collections.CollectionBase

#Region " property "
        Default Public Property Item(ByVal index As Integer) As CControllerInfo
            Get
                ' The getter casts the stored object back to CControllerInfo, and an index outside
                ' 0 to Count-1 throws ArgumentOutOfRangeException from the inner list.
                Return DirectCast(List.Item(index), CControllerInfo)
            End Get
            Set(ByVal Value As CControllerInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region " Funcitonn "
        Public Function Add(ByVal value As CControllerInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CControllerInfo) As Integer
            ' IndexOf, Contains and Remove search with Object.Equals, which CControllerInfo only
            ' overloads for its own type and does not override, so they find the same instance
            ' only and never a value-equal copy.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CControllerInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list, and with
            ' duplicate references only the first occurrence is removed.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CControllerInfo) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.コントローラ情報コレクションクラスをコピーする
        ''' </summary>
        ''' <returns>コントローラ情報のコレクションクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerDetailCollection
            Dim [myClass] As New CControllerDetailCollection
            For i As Integer = 0 To Count - 1
                ' Each entry is copied rather than shared, so editing an entry of the result
                ' leaves this collection unchanged; an empty collection gives an empty new one.
                [myClass].Add(Item(i).Copy)
            Next
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo">コントローラ情報のコレクションクラス</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' A count mismatch returns early, and it also keeps the loop index valid on both
            ' sides; two empty collections compare True.
            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' The comparison depends on order, so [A, B] against [B, A] is False even though
                ' the entries are the same.
                If Not (objInfo(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
