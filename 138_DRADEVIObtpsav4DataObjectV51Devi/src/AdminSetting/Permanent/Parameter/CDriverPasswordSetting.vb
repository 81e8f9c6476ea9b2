' Holds a password-setting flag and the password itself as strings. IsEnable gives a Boolean view
' of the flag and is left out of XML serialization. Copy and Equals work on the two raw strings.
' IsEnable reads the flag without regard to letter case and writes only "On" or "Off".
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''  パスワード設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDriverPasswordSetting

        '' パスワード設定
        Private myEnable As String


        '' パスワード
        Private myPassword As String

        Public Const CONFUC_ON As String = "On"
        Public Const CONFUC_OFF As String = "Off"

        ''' <summary>
        ''' パスワード設定を取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワードを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts as an empty string, not "Off"; the first read of IsEnable turns it
            ' into "Off".
            myEnable = ""

            myPassword = ""

        End Sub

        ''' <summary>
        ''' CDriverPasswordSettingクラスオブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDriverPasswordSetting

            Dim objInfo As New CDriverPasswordSetting

            With objInfo

                .Enable = Me.Enable

                .Password = Me.Password

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CDriverPasswordSettingクラスオブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDriverPasswordSetting) As Boolean

            With objInfo

                ' The comparison is ordinal and case-sensitive, so "on" and "On" are unequal here
                ' even though IsEnable reads both as True. objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' パスワード設定のOn/Off
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' True：On False:Off
        ''' </returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is stored back as "Off", so
                ' Enable and Equals see "Off" afterwards. For example, two fresh objects with
                ' Enable "" compare equal, but they no longer do once IsEnable has been read on
                ' only one of them.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = CONFUC_OFF
                End If
                ' Both sides are upper-cased, so "on", "On" and "ON" all give True, and any other
                ' text gives False.
                If myEnable.ToUpper.Equals(CONFUC_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal _value As Boolean)
                If _value Then
                    ' The setter writes only the two constants, so a stored "ON" becomes "On" once
                    ' it goes through this setter.
                    myEnable = CONFUC_ON
                Else
                    myEnable = CONFUC_OFF
                End If

            End Set
        End Property

    End Class
End Namespace
