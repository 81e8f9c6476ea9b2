Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SMBモードクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SmbMode")> _
    Public Class CSmbMode

        '<!-- メンバ変数 -->
        Private myHost As String                               ' Host
        Private myUser As String                               ' User
        Private myPassword As String                           ' Password
        Private myFolder As String                             ' Folder

        ''' <summary>
        ''' Host
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property

        ''' <summary>
        ''' User
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>
        ''' Password
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Folder
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' All four fields start empty rather than Nothing because Equals calls Equals on each
            ' of them without a null check.
            myHost = ""
            myUser = ""
            myPassword = ""
            myFolder = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSmbMode

            Dim objInfo As New CSmbMode

            With objInfo

                .Host = Me.Host
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmbMode) As Boolean

            With objInfo

                ' Every field, Password included, must match exactly and case-sensitively. objInfo
                ' must not be Nothing.
                If Not Me.Host.Equals(.Host) Then
                    Return False
                End If

                If Not Me.User.Equals(.User) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

                If Not Me.Folder.Equals(.Folder) Then
                    Return False
                End If
            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

        ''' <summary>
        ''' 各要素が読込まれなかった時の既定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            myHost = ""
            myUser = ""
            myPassword = ""
            myFolder = ""
        End Sub

        ''' <summary>
        ''' 比較用キー取得処理
        ''' </summary>
        ''' <returns>比較用キー</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String

            ' Fields go into the key in the order Host, Folder, User, Password, which differs from
            ' the property order; changing it changes every key produced. Each field ends with CR
            ' LF, so Host "srv" and Folder "scan" with empty User and Password give "srv" CRLF
            ' "scan" CRLF CRLF CRLF. The terminator keeps "ab" + "c" apart from "a" + "bc" as long
            ' as no field holds CR LF itself.
            Dim ret As New StringBuilder()

            ' 各要素の連結

            ' Host
            ret.Append(myHost)
            ret.Append(Chr(13) + Chr(10))

            ' Folder
            ret.Append(myFolder)
            ret.Append(Chr(13) + Chr(10))

            ' User
            ret.Append(myUser)
            ret.Append(Chr(13) + Chr(10))

            ' Password
            ret.Append(myPassword)
            ret.Append(Chr(13) + Chr(10))

            Return ret.ToString()

        End Function
    End Class
End Namespace
