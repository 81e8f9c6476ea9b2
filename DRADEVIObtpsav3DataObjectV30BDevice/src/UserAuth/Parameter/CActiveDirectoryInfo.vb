' Holds Active Directory domain settings for user authentication as XML-serializable value
' objects: a per-domain record of slot number, registration flag and domain name, a typed list of
' those records, and a single-domain record. Each class offers Copy, which builds a fresh instance
' field by field, and a typed Equals, which compares field by field; the list versions apply these
' to every element in order. All values are kept as strings, so the registration flag is the text
' "True" or "False" rather than a Boolean, and every comparison is an exact string comparison.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Active Directory設定のドメインInfo構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CActiveDirectoryDomainInfo

        'Active Directory設定ドメイン番号(1～0)
        Private myIndex As String
        'Active Directory設定登録中かどうか(未登録:False、登録中:True)
        Private myEntry As String
        'Active Directory設定ドメイン
        Private myActiveDirectoryDomain As String

        ''' <summary>
        ''' Active Directory設定ドメイン番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Active Directory設定登録中かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Active Directory設定ドメイン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return Me.myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' XmlSerializer needs this parameterless constructor, and it runs before deserialized
            ' values are assigned, so any element missing from the XML keeps these defaults: slot
            ' "1", not registered ("False"), empty domain.
            Me.myIndex = "1"
            Me.myEntry = "False"
            Me.myActiveDirectoryDomain = ""
        End Sub

        ''' <summary>
        ''' データのコピーを提供する
        ''' </summary>
        ''' <returns>データのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Strings are immutable, so assigning them is enough to keep the copy independent of
            ' this instance.
            Dim objInfo As New CActiveDirectoryDomainInfo
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' データが等しいかどうか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等しければ真</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

            ' A Nothing property on objInfo only yields False, but objInfo itself and this
            ' instance's three properties must be non-Nothing; String.Equals is ordinal and
            ' case-sensitive, so "false" does not equal "False".
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            End With

            Return True

        End Function
    End Class
    ''' <summary>
    ''' Active Directory設定のドメインInfoコレクションの構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Active Directory設定のドメインInfoコレクションの構造体のインデックス取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Active Directory設定のドメインInfoコレクションの構造体のインデックス追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' Returns the position the item was placed at, which is the Count before the call;
            ' CollectionBase's default validation rejects Nothing with ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Active Directory設定のドメインInfoコレクションの構造体のインデックス提供
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' The typed Equals of the element class is not declared Overrides, so IndexOf,
            ' Contains and Remove match through Object.Equals, that is by reference: a value-equal
            ' object made by Copy gives -1 here.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Active Directory設定のドメインInfoコレクションの構造体の挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            ' index may equal Count to append; items from index onward shift up by one.
            List.Insert(index, value)
        End Sub


        ''' <summary>
        ''' Active Directory設定のドメインInfoコレクションの構造体の削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            ' Removes the first occurrence of this same instance; CollectionBase throws
            ' ArgumentException when it is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Active Directory設定のドメインInfoコレクションの構造体の存在チェック
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            ' Reference match, as in IndexOf, not a field comparison.
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' データのコピーを提供する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            ' Each element goes through its own Copy, so editing an element of the result leaves
            ' this list untouched; an empty list yields an empty list.
            Dim objInfoCollection As New CActiveDirectoryDomainInfoList
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                objInfoCollection.Add(Me(i).Copy)
            Next i
            Return objInfoCollection
        End Function

        ''' <summary>
        ''' データが等しいかどうか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            'NULLチェック
            If objInfo Is Nothing Then Return False
            'カウントチェック
            If objInfo.Count <> Me.Count Then Return False

            ' Comparison is positional: two lists holding the same domains A and B, one as [A, B]
            ' and one as [B, A], are unequal. The call is objInfo(i).Equals(Me(i)), so it is the
            ' other list's elements whose properties must be non-Nothing.
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                'データが異なっていたらFALSE
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next i
            Return True
        End Function


    End Class

End Namespace

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Active Directory設定のドメインInfoの構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CActiveDirectoryInfo

        'Active Directory設定
        Private myActiveDirectoryDomain As String

        ''' <summary>
        ''' Active Directory設定ドメイン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return Me.myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryDomain = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' As in the domain record, a domain element missing from the XML leaves this empty
            ' string in place.
            Me.myActiveDirectoryDomain = ""
        End Sub

        ''' <summary>
        ''' データのコピーを提供する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryInfo
            Dim objInfo As New CActiveDirectoryInfo
            With objInfo
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' データが等しいかどうか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean

            ' objInfo and this instance's domain must be non-Nothing; the comparison is exact, so
            ' domain names that differ only in case count as different.
            With objInfo
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            End With

            Return True

        End Function
    End Class
End Namespace
