' Holds OpenAPI settings as plain strings for XML serialization: an enable flag, a port, a user
' name, a password, an SSL/TLS switch and its port. It has no Boolean helper properties, so
' callers read and write the flag text themselves. Copy assigns all six strings to a new instance,
' and Equals compares them in the same order, stopping at the first mismatch.
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ' DataObjectV34.Device.AdminSetting.Network.COpenAPISetting
    ' 説明 : OpenAPI設定
    '       
    ' 備考 : 
    '       
    ' 履歴 : 2009.10.02
    '       
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting

#Region "<< Define >>"
        ' OpenAPI機能を使用する
        Private myOpenApiEnable As String = Boolean.FalseString
        ' ポート番号
        Private myPortNo As String = ""
        ' ユーザー名
        Private myUserName As String = ""
        ' パスワード
        Private myPassword As String = ""
        ' SSL/TLSを使用する
        Private mySsl As String = ""
        ' ポート番号（SSL/TLS）
        Private mySslPortNo As String = ""

#End Region

        ''' <summary>
        ''' The flag defaults to "False" text. The other five values start as empty strings, so the
        ''' SSL/TLS switch starts empty rather than "False".
        ''' </summary>
        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property
        ' ポート番号
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ' ユーザー名
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        ' パスワード
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ' SSL/TLSを使用する
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property
        ' ポート番号（SSL/TLS）
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
#Region "Function"

        ''' <summary>OpenAPI設定情報をコピーします</summary>
        ''' <returns>コピーしたOpenAPI設定情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISetting

            Dim work As New COpenAPISetting

            ' Strings are immutable, so assigning them directly leaves the copy independent of
            ' this object.
            With work
                .OpenApiEnable = OpenApiEnable
                .PortNo = PortNo
                .UserName = UserName
                .Password = Password
                .Ssl = Ssl
                .SslPortNo = SslPortNo
            End With

            Return work

        End Function
        ''' <summary>
        ''' OpenAPI設定情報の比較
        ''' </summary>
        ''' <param name="objInfo">比較するOpenAPI設定情報</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As COpenAPISetting) As Boolean

            ' objInfo and this object's properties must not be Nothing. Each comparison is ordinal
            ' and case-sensitive; for example, a PortNo of "80" and one of " 80" differ.
            With objInfo
                If Not OpenApiEnable.Equals(.OpenApiEnable) Then
                    Return False
                End If
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not UserName.Equals(.UserName) Then
                    Return False
                End If
                If Not Password.Equals(.Password) Then
                    Return False
                End If
                If Not Ssl.Equals(.Ssl) Then
                    Return False
                End If
                If Not SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If
            End With

            ' This line is reached only when all six values have matched.
            Return True

        End Function
#End Region


    End Class
End Namespace
