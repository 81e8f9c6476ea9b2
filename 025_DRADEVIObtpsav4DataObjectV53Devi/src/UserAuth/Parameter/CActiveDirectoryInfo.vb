' Holds an Active Directory domain (empty by default) and a timeout (the string "60" by default)
' as a settings object that XmlSerializer writes under the type name ActiveDirectoryInfo. Copy
' builds a fresh instance field by field. Equals compares the two fields in order and stops at the
' first mismatch.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>Active Directory 情報</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo

        ''' <summary>ディフォルトドメイン</summary>
        Private myActiveDirectoryDomain As String = ""
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

        ''' <summary>タイムアウト時間</summary>
        Private myActiveDirectoryTimeout As String = "60"
        ''' <summary>
        ''' Kept as text and never parsed or range-checked here, so any string, including a
        ''' non-numeric one, is stored and serialized as is.
        ''' </summary>
        Public Property ActiveDirectoryTimeout() As String
            Get
                Return myActiveDirectoryTimeout
            End Get
            Set(ByVal value As String)
                myActiveDirectoryTimeout = value
            End Set
        End Property

#Region "Constructor & Methods"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CActiveDirectoryInfo
            Dim info As New CActiveDirectoryInfo
            With info
                .ActiveDirectoryDomain = ActiveDirectoryDomain
                .ActiveDirectoryTimeout = ActiveDirectoryTimeout
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            ' Uses ordinal, case-sensitive String.Equals. A Nothing argument, or a Nothing field
            ' on this instance, throws instead of returning False.
            With objInfo
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
                If Not ActiveDirectoryTimeout.Equals(.ActiveDirectoryTimeout) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
