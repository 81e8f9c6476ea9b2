' Holds one Active Directory domain entry as three strings: an index, an entered flag and the
' domain name. It also supplies a value copy and a field-by-field comparison used to detect
' changes.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>ActiveDirectoryドメイン用情報 クラス</summary>
    <XmlType("ActiveDirectoryDomainInfo")> Public Class CActiveDirectoryDomainInfo

        ''' <summary>インデックスを取得・設定</summary>
        Public Property Index() As String
            ' プライベート変数へ取得・設定
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Private myIndex As String

        ''' <summary>入力済みフラグを取得・設定</summary>
        Public Property Entry() As String
            ' プライベート変数へ取得・設定
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property
        Private myEntry As String

        ''' <summary> ActiveDirectoryドメインを取得・設定</summary>
        Public Property ActiveDirectoryDomain() As String
            ' プライベート変数へ取得・設定
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryDomain = Value
            End Set
        End Property
        Private myActiveDirectoryDomain As String

        ''' <summary>ActiveDirectoryドメイン クラス(デフォルトコンストラクタ)</summary>
        Public Sub New()
            ' A new entry starts as index "1", not entered, with an empty domain. Equals relies on
            ' none of these being Nothing.
            myIndex = "1"
            myEntry = "False"
            myActiveDirectoryDomain = ""
        End Sub

        ''' <summary>Copy</summary>
        ''' <returns>CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' All three fields are strings and are assigned directly to the new instance.
            Dim _new As New CActiveDirectoryDomainInfo
            With _new
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return _new
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' Each field is compared with String.Equals, which is case-sensitive: "Corp" and
            ' "corp" differ, as do "False" and "false". objInfo and this object's three fields
            ' must not be Nothing, because their Equals is called directly.
            With objInfo
                ' インデックス
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                ' 入力済みフラグ
                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If
                ' ActiveDirectoryドメイン
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
