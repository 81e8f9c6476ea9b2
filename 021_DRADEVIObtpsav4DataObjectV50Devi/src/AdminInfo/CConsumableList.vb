' A typed list of consumable entries built on CollectionBase; its members cast to and from
' CConsumable around the inner list. Copy and Equals walk the entries by index and delegate to
' each entry's own Copy and Equals, so order matters in both.
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>消耗品情報リスト</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.AdminInfo")> Public Class CConsumableList
        Inherits CollectionBase

#Region "プロパティ"

        ''' <summary>消耗品情報</summary>
        ''' <param name="index">index</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' The cast succeeds for entries placed through this class's typed members. An
                ' index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), Comsumable.CConsumable)
            End Get
            Set(ByVal Value As Comsumable.CConsumable)
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "基本メソッド"
        ''' <summary>追加</summary>
        ''' <param name="value">追加する値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            ' CollectionBase rejects Nothing here with ArgumentNullException, so entries added
            ' this way are never Nothing. The return value is the new entry's index.
            Return (Me.List.Add(value))
        End Function

        ''' <summary>IndexOf</summary>
        ''' <param name="value">値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            ' Lookup uses the inner list's Object.Equals matching, which falls back to reference
            ' equality unless CConsumable overrides Object.Equals.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>挿入</summary>
        ''' <param name="index">index</param>
        ''' <param name="value">値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>削除</summary>
        ''' <param name="value">値</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            ' CollectionBase throws ArgumentException when the value is not in the list, instead
            ' of ignoring it.
            Me.List.Remove(value)
        End Sub

        ''' <summary>含まれているか</summary>
        ''' <param name="value">値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumableList
            Dim objConsumableList As New CConsumableList

            For i As Integer = 0 To Me.Count() - 1
                objConsumableList.Add(Me(i).Copy())
            Next

            Return objConsumableList
        End Function
        ''' <summary>値比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：値一致　False：値不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            '要素比較
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Entries are compared position by position, so [a, b] and [b, a] are unequal even
                ' though they hold the same items. Two empty lists are equal.
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
