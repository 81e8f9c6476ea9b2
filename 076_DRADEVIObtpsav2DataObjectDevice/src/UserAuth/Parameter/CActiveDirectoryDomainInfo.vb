' Describes one Active Directory domain slot as three text values: an index, an entry switch and
' the domain name. A companion list type holds several slots. Copy and Equals work field by field,
' and the list's Copy and Equals apply them to each element in order, which gives independent
' copies and an order-sensitive comparison.
Imports System.Xml.Serialization


Namespace UserAuth.Parameter

''' <summary>
''' active directory domain情報価値
''' </summary>
<XmlTypeAttribute(Namespace := "DataObject.Device.UserAuth.Parameter") > _
Public Class CActiveDirectoryDomainInfo
    ''' <summary>
    ''' active directory domain情報 メンバー
    ''' </summary>
    Private myIndex As String
    Private myEntry As String
    Private myActiveDirectoryDomain As String

    ''' <summary>
    ''' インデックス番号
    ''' </summary>
    Public Property Index() As String
        Set(ByVal value As String)
            myIndex = value
        End Set
        Get
            Return myIndex
        End Get
    End Property

    ''' <summary>
    ''' エントリー
    ''' </summary>
    Public Property Entry() As String
        Set(ByVal value As String)
            myEntry = value
        End Set
        Get
            Return myEntry
        End Get
    End Property

    ''' <summary>
    ''' active directory domain
    ''' </summary>
    Public Property ActiveDirectoryDomain() As String
        Set(ByVal value As String)
            myActiveDirectoryDomain = value
        End Set
        Get
            Return myActiveDirectoryDomain
        End Get
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' These defaults leave every field non-Nothing. Equals relies on that, because it calls
        ' Equals on this instance's strings. A new slot reads as index "1", entry "False" and an
        ' empty domain.
        myIndex = "1"
        myEntry = "False"
        myActiveDirectoryDomain = ""
    End Sub

    ''' <summary>
    ''' コピー関数
    ''' </summary>
    ''' <returns>オブジェクト</returns>
    Public Function Copy() As CActiveDirectoryDomainInfo
        ' All fields are immutable strings, so copying the references gives a fully independent
        ' object.
        Dim newObj As New CActiveDirectoryDomainInfo()

        With newObj
            .Index = Me.Index
            .Entry = Me.Entry
            .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
        End With

        Return newObj
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>TRUEの場合は一致していることを表す</returns>
    Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
        ' objInfo must not be Nothing. The comparisons are ordinal and case-sensitive, so an Entry
        ' of "False" and one of "false" make the slots unequal.
        With objInfo
            If Not Me.Index.Equals(.Index) Then
                Equals = False
                Return Equals
            End If
            If Not Me.Entry.Equals(.Entry) Then
                Equals = False
                Return Equals
            End If
            If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                Equals = False
                Return Equals
            End If
            Return True
        End With
    End Function
End Class

''' <summary>
''' コレクションクラス
''' </summary>
<XmlTypeAttribute(Namespace := "DataObject.Device.UserAuth.Parameter") > _
Public Class CActiveDirectoryDomainInfoList
    Inherits CollectionBase

    Public Default Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
        Get
            ' DirectCast throws InvalidCastException for any element of another type.
            Return DirectCast(Me.List.Item(index), CActiveDirectoryDomainInfo)
        End Get
        Set(ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Item(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' コピー関数
    ''' </summary>
    ''' <returns>オブジェクト</returns>
    Public Function Copy() As CActiveDirectoryDomainInfoList
        Dim newObj As New CActiveDirectoryDomainInfoList

        Dim i As Integer
        For i = 0 To Count - 1
            ' Each slot is duplicated through its own Copy, so edits to the new list's slots do
            ' not reach this list.
            newObj.Add(Me(i).Copy())
        Next

        Return newObj
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>TRUEの場合は一致していることを表す</returns>
    Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
        If objInfo Is Nothing Then
            Equals = False
            Return Equals
        End If

        With objInfo
            ' Different lengths are unequal at once. Two empty lists compare equal.
            If .Count() <> Me.Count Then
                Equals = False
                Return Equals
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The comparison is positional: the same slots in another order make the lists
                ' unequal.
                If Not .Item(i).Equals(Me.Item(i)) Then
                    Equals = False
                    Return Equals
                End If
            Next i
        End With

        Return True
    End Function
End Class
End Namespace
