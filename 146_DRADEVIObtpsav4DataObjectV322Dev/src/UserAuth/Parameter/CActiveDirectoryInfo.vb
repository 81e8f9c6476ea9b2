' Holds a single Active Directory domain name for XML serialization under the type name
' ActiveDirectoryInfo. Copy produces a new instance carrying the same name, and Equals compares
' the name ordinally and case-sensitively.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    '''  Active Directorya設定クラスです
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo


#Region "public property"
        ''' <summary>ドメイン名</summary>
        Public Property [ActiveDirectoryDomain]() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

#End Region

#Region "private property"
        ''' <summary>
        ''' Starts empty rather than Nothing, so Equals can call String.Equals on it.
        ''' </summary>
        Private myActiveDirectoryDomain As String = ""

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' 初期化
            MyBase.New()
        End Sub

#End Region

#Region "public Method"
        ''' <summary>
        ''' クラス内のコピーメソッド
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CActiveDirectoryInfo
            '// コピー生成
            Dim objInfo As New CActiveDirectoryInfo
            '// コピー
            With objInfo
                ' Assigning the string is a full copy, since strings are immutable.
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return (objInfo)
        End Function

        ''' <summary>
        ''' クラス内の比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            '// 比較
            With objInfo
                ' The domain name is the only value that decides equality.
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
