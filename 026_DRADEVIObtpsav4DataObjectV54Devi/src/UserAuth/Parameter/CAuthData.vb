' Carries the login-user counts, a registrable maximum and the number already registered, as
' strings that start at "0" and are serialized as type AuthData. Copy and Equals handle the pair
' as a single value without parsing it, so numerically equal strings such as "5" and "05" are
' still different, and nothing enforces that the registered count stays within the maximum.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' ログインユーザー情報を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="AuthData")> _
    Public Class CAuthData
        ''' <summary>登録可能ユーザー数を表す変数</summary>
        Private myMaxAuthData As String = "0"
        ''' <summary>登録済みユーザー数を表す変数</summary>
        Private myExistAuthData As String = "0"
        ''' <summary>
        ''' 登録可能ユーザー数を表すプロパティ
        ''' </summary>
        ''' <value>登録可能ユーザー数</value>
        ''' <returns>登録可能ユーザー数</returns>
        ''' <remarks></remarks>
        Public Property MaxAuthData() As String
            Get
                Return Me.myMaxAuthData
            End Get
            Set(ByVal value As String)
                ' No numeric or range check is made; the string is stored unchanged.
                Me.myMaxAuthData = value
            End Set
        End Property
        ''' <summary>
        ''' 登録済みユーザー数を表すプロパティ
        ''' </summary>
        ''' <value>登録済みユーザー数</value>
        ''' <returns>登録済みユーザー数</returns>
        ''' <remarks></remarks>
        Public Property ExistAuthData() As String
            Get
                Return Me.myExistAuthData
            End Get
            Set(ByVal value As String)
                Me.myExistAuthData = value
            End Set
        End Property

        ''' <summary>
        ''' クラスのコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコピーを作成　						
        ''' </summary>
        ''' <returns>複製したデータオブジェクト						</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthData
            ' Both counts are immutable strings, so the new object is independent of this one.
            Dim objRtn As New CAuthData

            With objRtn
                .MaxAuthData = Me.MaxAuthData
                .ExistAuthData = Me.ExistAuthData
            End With

            Return objRtn
        End Function
        ''' <summary>
        ''' クラスの値が等しいかどうかを判定　						
        ''' </summary>
        ''' <param name="objInfo">比較する情報						</param>
        ''' <returns>True:等しい　False:等しくない						</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthData) _
                                    As Boolean
            With objInfo
                ' Ordinal comparison, maximum first and then registered count; objInfo and this
                ' object's counts must not be Nothing.
                If Me.MaxAuthData.Equals(.MaxAuthData) = False Then
                    Return False
                End If
                If Me.ExistAuthData.Equals(.ExistAuthData) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
