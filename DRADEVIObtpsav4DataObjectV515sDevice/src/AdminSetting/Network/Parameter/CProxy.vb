Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' This class has no XmlType attribute, so it serializes under the class name CProxy.
    ''' </summary>
    Public Class CProxy
#Region "Variable"
        '' proxy サーバ情報
        ''' <summary> サーバアドレス </summary>
        Private myServerAddress As String = ""
        ''' <summary> ポート番号 </summary>
        Private myPortNo As String = ""
        ''' <summary> ユーザー名 </summary>
        Private myUserName As String = ""
        ''' <summary> パスワード </summary>
        Private myPassword As String = ""
        ''' <summary>
        ''' Starts as "" like the other fields, so Copy and Equals work on a fresh object.
        ''' </summary>
        Private myAddressNotUsed As String = ""

#End Region

#Region "Property"
        ''' <summary>
        ''' サーバアドレスの取得/設定を行います。
        ''' </summary>
        ''' <value>server address</value>
        ''' <returns>server address</returns>
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal Value As String)
                Me.myServerAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号の取得/設定を行います。
        ''' </summary>
        ''' <value>port number</value>
        ''' <returns>port number</returns>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名の取得/設定を行います。
        ''' </summary>
        ''' <typeparam name="String">ユーザー名</typeparam>
        ''' <value>ユーザー名</value>
        ''' <returns>ユーザー名</returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal Value As String)
                Me.myUserName = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワードの取得/設定を行います。
        ''' </summary>
        ''' <typeparam name="String">パスワード</typeparam>
        ''' <value>パスワード</value>
        ''' <returns>パスワード</returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                ' Held and returned as plain text. Copy duplicates it and Equals compares it.
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        Public Property AddressNotUsed() As String
            Get
                Return Me.myAddressNotUsed
            End Get
            Set(ByVal Value As String)
                Me.myAddressNotUsed = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' プロキシをコピーして返します。
        ''' </summary>
        ''' <returns>コピーしたプロキシ</returns>
        Public Function Copy() As CProxy

            ' Every field is copied, the password included. Strings are immutable, so the copy is
            ' independent.
            Dim objInfo As New CProxy
            With objInfo
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .AddressNotUsed = Me.AddressNotUsed
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 対象のプロキシと等しい場合にTrue、異なる場合にFalseを返します
        ''' </summary>
        ''' <param name="objInfo">比較対象のプロキシ</param>
        ''' <returns>True-等しい / False-異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CProxy) As Boolean

            ' Neither objInfo nor this object's values may be Nothing. All five fields count, so a
            ' changed password alone makes two proxies unequal. The comparison is ordinal and
            ' case-sensitive, and this applies to the server address too.
            With objInfo
                If Not (Me.ServerAddress.Equals(.ServerAddress)) Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) Then Return False
                If Not (Me.UserName.Equals(.UserName)) Then Return False
                If Not (Me.Password.Equals(.Password)) Then Return False
                If Not (Me.AddressNotUsed.Equals(.AddressNotUsed)) Then Return False
                Return True
            End With
        End Function
#End Region
    End Class
End Namespace
