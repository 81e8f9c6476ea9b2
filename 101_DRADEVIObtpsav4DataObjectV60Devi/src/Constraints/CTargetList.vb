' A typed collection of CTargetInf entries on CollectionBase. Its indexer and its Add, IndexOf,
' Insert, Remove and Contains methods pass items to and from the inner untyped list. The public
' Add method and Integer indexer let XmlSerializer read and rebuild the targets. Copy clones each
' target in order, and Equals compares targets pairwise by position.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' TargetListオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CTargetList
        Inherits CollectionBase

#Region "publicメンバー"

        ''' <summary>
        ''' CTargetInfプロパティ
        ''' </summary>
        ''' <remarks>Index番号を指定してアクセス</remarks>
        Default Public Property Item(ByVal index As Integer) As CTargetInf
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' ADD
        ''' </summary>
        Public Function Add(ByVal value As CTargetInf) As Integer
            ' The returned value is the new item's position, that is Count minus one after the
            ' call.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            ' IndexOf, Contains and Remove use Object.Equals on the inner list, not the typed
            ' CTargetInf.Equals overload, so a separate target with equal field values is not
            ' matched by them.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CTargetInf)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        Public Function Contains(ByVal value As CTargetInf) As Boolean
            Return (List.Contains(value))
        End Function

#End Region 'publicメンバー

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTargetList

            Dim instance As CTargetList

            instance = New CTargetList

            ' An empty list gives an empty copy. Each target is cloned with CTargetInf.Copy, so
            ' the copy shares no target objects with the source.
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
        Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            ' Nothing is unequal rather than an error. After a count check, targets are compared
            ' index by index, so the order of targets matters and two empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' This uses the typed CTargetInf.Equals overload, which compares all seven fields.
                ' A Nothing entry in objInfo throws here.
                If Not (objInfo(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region 'Equals

    End Class

End Namespace
