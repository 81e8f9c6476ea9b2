' Holds a list of CProgramKey entries, with typed list access and queries that run over the whole
' list. Copy and Equals walk the entries by index and call each entry's own Copy and Equals, so
' two collections match only when they hold equal entries in the same order. The count, error and
' edit queries read state that each entry keeps. Lookups by key number scan the list from the
' start and return the first match.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' 連続アドレスの配列用クラス(フィールド名無しタグ用)
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address")> _
    Public Class CProgramKeyCollection : Inherits CollectionBase

        Public Const COUNT_MAX As Integer = 2000

        Default Public Property Item(ByVal index As Integer) As CProgramKey
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), CProgramKey)
            End Get
            Set(ByVal value As CProgramKey)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CProgramKey) As Integer

            Return List.Add(value)

        End Function
        Public Function IndexOf(ByVal value As CProgramKey) As Integer

            Return List.IndexOf(value)

        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramKey)

            List.Insert(index, value)

        End Sub
        Public Sub Remove(ByVal value As CProgramKey)

            List.Remove(value)

        End Sub
        Public Function Contains(ByVal value As CProgramKey) As Boolean

            Return List.Contains(value)

        End Function

        Public Function Copy() As CProgramKeyCollection

            Dim obj As New CProgramKeyCollection
            ' Each entry is copied through its own Copy, so the new collection does not share
            ' CProgramKey objects with this one.
            For i As Integer = 0 To Count - 1
                obj.Add(Item(i).Copy)
            Next
            Return obj

        End Function

        Public Overloads Function Equals(ByVal objInfo As CProgramKeyCollection) As Boolean

            ' Returning Nothing from a Boolean function gives False, so a null argument compares
            ' unequal.
            If objInfo Is Nothing Then Return Nothing

            ' A different count ends the check at once. Otherwise entries are compared pair by
            ' pair by position, so the same keys in another order are not equal.
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not (objInfo(i).Equals(Item(i))) Then Return False
            Next
            Return True

        End Function

        ''' <summary>
        ''' 設定されているアドレスの数を返す
        ''' </summary>
        ''' <returns>アドレス数</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim enrty As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                ' Only entries flagged Registered are counted. Entries in any other edit state
                ' stay in the list but are left out, so the result can be lower than Count.
                If (Me(i).EditFlag = CEnumDefine.EEditFlag.Registered) Then
                    enrty = enrty + 1
                End If
            Next
            Return enrty
        End Function

        Public Function IsError() As Boolean
            ' Stops at the first entry that reports an error. An empty collection reports no
            ' error, and IsEdited below works the same way.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError() Then Return True
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited() Then Return True
            Next
            Return False
        End Function

        Public ReadOnly Property ItemByKeyNo(ByVal key As String) As CProgramKey
            Get
                ' String.Equals is ordinal and case-sensitive. When several entries share a key
                ' number, the lowest index wins, and no match returns Nothing.
                For i As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(i).KeyNo) Then Return Me.Item(i)
                Next
                Return Nothing
            End Get
        End Property

        Public Function ContainsKey(ByVal target As CProgramKey) As Boolean
            If target Is Nothing Then Return False
            ' A target without a key number never matches, even if some entry also lacks one.
            If target.KeyNo Is Nothing OrElse target.KeyNo.Equals("") Then Return False

            For i As Integer = 0 To Me.Count - 1
                If target.KeyNo.Equals(Me.Item(i).KeyNo) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 証明書登録されているデータ数を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer
            Dim count As Integer = 0
            Dim key As CProgramKey
            ' For Each casts each list element to CProgramKey as it reads it.
            For Each key In List
                ' Counts only entries whose certification data is set and not empty. For example,
                ' three entries whose data is Nothing, zero length and 120 characters give 1.
                If (Not (key.SendConfiguration.AddressInfo.CertificationData Is Nothing)) AndAlso (key.SendConfiguration.AddressInfo.CertificationData.Length > 0) Then
                    count = count + 1
                End If
            Next
            Return count
        End Function


    End Class

End Namespace
