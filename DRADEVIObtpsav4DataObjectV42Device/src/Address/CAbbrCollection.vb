' Holds the address book's CAbbr entries in order, as a typed list over CollectionBase's inner
' List. Besides typed add, insert, remove and lookup, it makes deep copies and compares
' collections entry by entry. It also counts registered entries (overall, per send mode, or with
' certificate data) and reports whether any entry is in error or edited. Through ICopyPastable it
' serves as a copy-and-paste payload tagged "DataObjectV42", with Clone returning the same copy as
' Copy.
Imports System
Imports System.Collections
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace Address
<Serializable()> _
<XmlType(Namespace:="DataObjectV42.Device.Address")> _
Public Class CAbbrCollection
    Inherits CollectionBase
    Implements ICopyPastable

#Region "定数"
    ''' <summary>
    ''' Add and Insert in this class do not check this limit.
    ''' </summary>
    Public Const COUNT_MAX As Integer = 2000 ' アドレス帳最大登録数
#End Region

#Region "indexer"
    ''' <summary>
    ''' indexer
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CAbbr
        Get
            ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner
            ' list.
            Return CType(List(index), CAbbr)
        End Get
        Set(ByVal Value As CAbbr)
            List(index) = Value
        End Set
    End Property
#End Region

#Region "メソッド"
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value">アドレス帳</param>
    ''' <returns>index</returns>
    Public Function Add(ByVal value As CAbbr) As Integer
        ' Returns the new entry's position, which is Count-1 after the add.
        Return List.Add(value)
    End Function
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value">アドレス帳</param>
    ''' <returns>rc</returns>
    Public Function IndexOf(ByVal value As CAbbr) As Integer
        Return List.IndexOf(value)
    End Function
    ''' <summary>
    ''' insert
    ''' </summary>
    ''' <param name="index">index</param>
    ''' <param name="value">アドレス帳</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value">アドレス帳</param>
    Public Sub Remove(ByVal value As CAbbr)
        ' CollectionBase throws ArgumentException when the entry is not in the list.
        List.Remove(value)
    End Sub
    ''' <summary>
    '''  Contains
    ''' </summary>
    ''' <param name="value">アドレス帳</param>
    ''' <returns>rc</returns>
    Public Function Contains(ByVal value As CAbbr) As Boolean
        Return List.Contains(value)
    End Function
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>copy</returns>
    Public Function Copy() As CAbbrCollection
        Dim objNew As New CAbbrCollection 'コピー品作成()

        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            ' Each entry goes through its own Copy instead of being added by reference, and the
            ' order is kept.
            objNew.Add(Me(i).Copy()) '       アドレス帳コピー->追加
        Next i
        Return objNew
    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo">object</param>
    ''' <returns>rc</returns>
    Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
        ' Order matters: entries are compared position by position, so [A, B] and [B, A] are
        ' unequal even when the entries match. Nothing or a different count returns False at once.
        If objInfo Is Nothing Then Return False
        ' 要素数
        If objInfo.Count <> Me.Count Then Return False

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not objInfo(i).Equals(Me(i)) Then Return False
        Next
        Return True
    End Function
#End Region

#Region "GetEntryCount"
    ''' <summary>
    ''' Counts only entries whose EditFlag is Registered. For example, flags Registered, another
    ''' value and Registered give 2, while Count is 3.
    ''' </summary>
    Public Function GetEntryCount() As Integer
        Dim rc As Integer = 0

        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            ' エントリしてたらカウント
            If Me(i).EditFlag = EEditFlag.Registered Then
                rc += 1
            End If
        Next i

        Return rc
    End Function

    ''' <summary>
    ''' 指定した送信モードで登録されている件数
    ''' </summary>
    ''' <param name="CountSendMode">送信モード</param>
    ''' <returns>件数</returns>
    Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
        ' A Nothing or empty send mode returns 0 without looking at any entry.
        If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
            Return 0
        End If

        Dim rc As Integer = 0

        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            ' With AndAlso, SendConfiguration.AddressInfo is read only for registered entries. The
            ' mode match is case-sensitive, so "Email" does not count for "email".
            If Me(i).EditFlag = EEditFlag.Registered AndAlso CountSendMode.Equals(Me(i).SendConfiguration.AddressInfo.SendMode) Then
                rc += 1
            End If
        Next i

        Return rc
    End Function
#End Region

#Region "IsError"
    ''' <summary>
    ''' IsError
    ''' </summary>
    ''' <returns>rc</returns>
    Public Function IsError() As Boolean
        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            ' Stops at the first entry in error, and an empty collection gives False.
            If Me(i).IsError() Then
                Return True
            End If
        Next i
        Return False
    End Function
#End Region

#Region "IsEdited"
    ''' <summary>
    ''' IsEdited
    ''' </summary>
    ''' <returns>rc</returns>
    Public Function IsEdited() As Boolean
        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            ' Same early exit as IsError: True at the first edited entry, False when the
            ' collection is empty.
            If Me(i).IsEdited() Then
                Return True
            End If
        Next i
        Return False
    End Function
#End Region

#Region "ItemByAbbrNo"
    ''' <summary>
    ''' 短縮番号で検索
    ''' </summary>
    ''' <param name="key">番号</param>
    ''' <returns>該当なしはNothing</returns>
    Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
        Get
            Dim i As Integer
            For i = 0 To Count - 1
                ' Returns the first entry, by position, whose AbbrNo exactly equals the key. A
                ' Nothing key throws NullReferenceException once there is an entry to compare.
                If key.Equals(Me(i).AbbrNo) Then
                    Return Me(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property
#End Region

#Region "ICopyPastable"
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
        ' A fixed tag naming the data-object version of this collection.
        Return "DataObjectV42"
    End Function

    Public Function Clone() As Object Implements ICopyPastable.Clone
        Return Copy()
    End Function

    Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ICopyPastable.GetObjectData
        ' Only records the type to create; no entry data is added to info.
        info.SetType(GetType(CAbbrCollection))
    End Sub

    Public Function DataCount() As Integer Implements ICopyPastable.DataCount
        ' Counts every entry, registered or not, unlike GetEntryCount.
        Return Count
    End Function
#End Region

#Region "GetSmimeDataCount"
    ''' <summary>
    ''' 証明書データを持つ件数
    ''' </summary>
    ''' <returns>件数</returns>
    Public Function GetSmimeDataCount() As Integer
        Dim rc As Integer = 0
        Dim c As CAbbr
        For Each c In List
            ' Each entry counts at most once. CertificationData is checked first, and
            ' SmimeSetting.CertData only when that is Nothing or empty, so an entry with both
            ' counts 1. Zero-length data does not count.
            If c.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso c.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                rc += 1
            ElseIf c.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing AndAlso c.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                rc += 1
            End If
        Next
        Return rc
    End Function
#End Region

End Class
End Namespace
