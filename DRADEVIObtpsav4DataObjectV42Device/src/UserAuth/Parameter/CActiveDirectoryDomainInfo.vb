' Describes one Active Directory domain setting, held as three strings: an index, an entry flag in
' text form and the domain name. A typed list of these settings is provided for XML serialization.
' Each item copies itself and compares itself field by field with ordinal string equality. The
' list copies and compares itself by passing each item, in list order, to those item methods.
Imports System.Collections
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Active directory domain information for each entry such as IWS and SmartFit
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

#Region " Public Property "

        ''' <summary>
        ''' All three fields are strings, including the index and the entry flag, so they serialize
        ''' as text and are compared as text.
        ''' </summary>
        Private myIndex As String
        Private myEntry As String
        Private myActiveDirectoryDomain As String

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The defaults are index "1", entry flag "False" and an empty domain. Every field
            ' starts non-Nothing, which Equals relies on when it calls each field's Equals.
            myIndex = "1"
            myEntry = "False"
            myActiveDirectoryDomain = ""
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>ActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Assigns each string to a new instance. Strings are immutable, so sharing them still
            ' leaves the copy independent of this object.
            Dim objInfo As New CActiveDirectoryDomainInfo
            With objInfo
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' モデル等価比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価 False:非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' A case-sensitive, ordinal comparison of each field that stops at the first
            ' difference, so "1" against "01", or "False" against "false", counts as different.
            ' objInfo must not be Nothing.
            With objInfo
                If Index.Equals(.Index) = False Then Return False
                If Entry.Equals(.Entry) = False Then Return False
                If ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' List Active directory domain information
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase

#Region " Collection Function "
        '/*****************************************************
        '　プロパティ定義
        '*****************************************************/

        ''' <summary>
        ''' インデックス参照
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                ' Casts the item back from CollectionBase's untyped list. An index outside 0 to
                ' Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfo)
                List(index) = Value
            End Set
        End Property

        '/*****************************************************
        '　メソッド定義
        '*****************************************************/

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' Returns the zero-based index at which the item was stored.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデクサ検索
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' IndexOf, Contains and Remove match with Object.Equals. The item class only overloads
            ' Equals for its own type, so these members match by reference, not by field values.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定位置挿入
        ''' </summary>
        ''' <param name="index">配列順　</param>
        ''' <param name="value">データ　</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            ' CollectionBase throws ArgumentException when the item is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在確認
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <returns>True:存在する False:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoList のコピーを作成する
        ''' </summary>
        ''' <returns>ActiveDirectoryDomainInfoList</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            ' Makes a deep copy: each item is duplicated with its own Copy and appended in the
            ' same order.
            Dim objDataCollection As New CActiveDirectoryDomainInfoList()

            With Me
                For index As Integer = 0 To .Count - 1
                    objDataCollection.Add(.Item(index).Copy)
                Next
            End With
            Return objDataCollection
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfo のコレクションを比較する
        ''' </summary>
        ''' <param name="objInfo">比較元データの参照</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            ' A Nothing argument is unequal, and a differing count rejects the lists before any
            ' item is compared.
            If (objInfo Is Nothing) Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then Return False

            For index As Integer = 0 To Me.Count - 1
                ' Compares position by position, so the same items in a different order make the
                ' lists unequal.
                If (objInfo.Item(index).Equals(Me.Item(index)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class

End Namespace
