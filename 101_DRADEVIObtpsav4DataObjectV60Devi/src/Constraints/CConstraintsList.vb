' A typed collection of CConstraintsInf entries built on CollectionBase. Its indexer and its Add,
' IndexOf, Insert, Remove and Contains methods pass items to and from the inner untyped list. The
' public Add method and Integer indexer are what XmlSerializer uses to read and rebuild the
' entries. Copy clones each entry in order, and Equals compares entries pairwise by position using
' CConstraintsInf.Equals.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' 制約情報リストオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CConstraintsList
        Inherits CollectionBase

#Region "publicメンバー"

        ''' <summary>
        ''' CConstraintsInfプロパティ
        ''' </summary>
        ''' <remarks>Index番号を指定してアクセス</remarks>
        Default Public Property Item(ByVal index As Integer) As CConstraintsInf
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List(index), CConstraintsInf)
            End Get
            Set(ByVal Value As CConstraintsInf)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add
        ''' </summary>
        Public Function Add(ByVal value As CConstraintsInf) As Integer
            ' Returns the position at which the item was appended, which equals Count minus one
            ' after the call.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            ' IndexOf, Contains and Remove match items through Object.Equals on the inner list.
            ' The typed Equals in this file is a separate overload, not an override, so these
            ' lookups do not call it.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CConstraintsInf)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Conatins
        ''' </summary>
        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            Return (List.Contains(value))
        End Function

#End Region 'publicメンバー

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CConstraintsList

            Dim instance As CConstraintsList

            instance = New CConstraintsList

            ' On an empty list the loop runs zero times and an empty copy is returned. Entries are
            ' added in index order, so each position in the copy matches the source.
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
        Public Overloads Function Equals(ByVal objInfo As CConstraintsList) As Boolean
            ' Nothing compares unequal instead of throwing. Counts must match before any entry is
            ' looked at. Entries are then compared at the same index, so the same entries in a
            ' different order are unequal, and two empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' objInfo(i) is typed CConstraintsInf, so this resolves to the typed Equals
                ' overload. An entry in objInfo that is Nothing would throw here.
                If Not (objInfo(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region 'Equals

    End Class
End Namespace
