Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    '''     ドライバパスワード設定
    ''' </summary>
    Public Class CDriverPasswordSetting
#Region "定数"
        Public Const CONFUC_ON As String = "On"
        Public Const CONFUC_OFF As String = "Off"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Starts empty. IsEnable reads empty as off and replaces it with "Off" on the first read.
        ''' </summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
#End Region

#Region " コンストラクタとデストラクタ "


        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CDriverPasswordSetting

            Dim objInfo As New CDriverPasswordSetting

            With objInfo
                .Enable = Enable
                ' The password text is copied along with the flag.
                .Password = Password
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDriverPasswordSetting) As Boolean

            With objInfo
                ' This comparison is case-sensitive, so "on" and "On" are unequal here even though
                ' IsEnable treats both as on.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region
        ''' <summary>
        '''     ON/OFF : boolプロパティ時にON/OFF判定
        ''' </summary>
        ''' <value>ON＝True</value>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then myEnable = CONFUC_OFF
                ' Case-insensitive match, unlike the other settings classes, so "on" and "ON" also
                ' read as on.
                If myEnable.ToUpper.Equals(CONFUC_ON.ToUpper) Then

                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then

                    ' Always writes the "On"/"Off" casing of the constants.
                    myEnable = CONFUC_ON
                Else

                    myEnable = CONFUC_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
