' Holds the Active Directory domain name and connection timeout as two strings, marked for binary
' and XML serialization. It offers a field-by-field Copy and an Equals that compares both strings
' exactly and stops at the first difference.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    '''	Active Directoryの情報を格納するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Serializable()> _
    <XmlType("ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo

        ''' <summary>
        ''' The timeout starts as the text "60" and is never parsed here, so "60" and "060" are
        ''' different values to Equals.
        ''' </summary>
        Public Sub New()
            myActiveDirectoryDomain = ""
            myActiveDirectoryTimeout = "60"
        End Sub

#Region " PROPERTY "

        Private myActiveDirectoryDomain As String

        ''' <summary>Active Directoryのドメイン情報</summary>
        ''' <value>ドメイン名（システムでの最大長さ：50文字。文字列型)</value>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' The timeout is held as text, and the setter stores any value without checking a range.
        ''' </summary>
        Private myActiveDirectoryTimeout As String

        ''' <summary>Active Directoryの接続最大時間</summary>
        ''' <value>文字列型（0～300)</value>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryTimeout() As String
            Get
                Return myActiveDirectoryTimeout
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryTimeout = Value
            End Set
        End Property

#End Region

#Region " Method "
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>CActiveDirectoryInfoオブジェクト</returns>
        ''' <remarks>
        '''	コピーを作成する
        ''' </remarks>
        Public Function Copy() As CActiveDirectoryInfo
            ' Strings cannot be changed in place, so copying the two references gives an
            ' independent object.
            Dim objInfo As New CActiveDirectoryInfo()
            With objInfo
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                .ActiveDirectoryTimeout = Me.ActiveDirectoryTimeout
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        ''' <param name="objInfo">CActiveDirectoryInfoオブジェクト</param>
        ''' <returns>True:等しい　Flase:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            ' The domain is compared before the timeout; a Nothing argument, or a Nothing field on
            ' this object, throws.
            With objInfo
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryTimeout.Equals(.ActiveDirectoryTimeout) Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
