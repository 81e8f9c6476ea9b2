' A typed collection of CValueInf entries on CollectionBase. CTriggerInf and CTargetInf use it for
' the values of an OR condition. The Add method and Integer indexer let XmlSerializer read and
' rebuild the entries. Copy clones each entry in order, and Equals compares entries by position
' through CValueInf.Equals.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' ValueListオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CValueList
        Inherits CollectionBase

#Region "publicメンバー"

        ''' <summary>
        ''' CValueInfプロパティ
        ''' </summary>
        ''' <remarks>Index番号を指定してアクセス</remarks>
        Default Public Property Item(ByVal index As Integer) As CValueInf
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List(index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' ADD
        ''' </summary>
        Public Function Add(ByVal value As CValueInf) As Integer
            ' Appends at the end and returns the new index, so insertion order is kept, and Equals
            ' depends on that order.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        Public Function IndexOf(ByVal value As CValueInf) As Integer
            ' These lookups use Object.Equals on the inner list. The typed Equals overload is not
            ' involved, so an equal-valued but separate CValueInf is not matched.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CValueInf)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return (List.Contains(value))
        End Function

#End Region 'publicメンバー

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CValueList

            Dim instance As CValueList

            instance = New CValueList

            ' An empty list yields an empty copy. Each entry is cloned, so the copy shares no
            ' CValueInf objects with the source.
            For i As Integer = 0 To Me.Count - 1
                instance.Add(Me(i).Copy())
            Next

            Return instance

        End Function

#End Region 'Copy

#Region "Equals"

        ''' <summary>
        ''' オブジェクト同一評価
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> True:同一, False:非同一</returns>
        Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
            ' Nothing is unequal instead of an error. Counts are compared first, then entries by
            ' index, so two empty lists are equal and a reordered list is not.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' This uses the typed CValueInf.Equals overload. A Nothing entry in objInfo throws
                ' here.
                If Not (objInfo(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region
    End Class
End Namespace
