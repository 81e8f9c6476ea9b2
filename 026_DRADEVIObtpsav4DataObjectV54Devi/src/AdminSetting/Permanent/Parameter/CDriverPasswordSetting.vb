' Holds an On/Off switch and a password as strings, with IsEnable as a Boolean view of the switch
' that XmlSerializer skips. Copy and Equals work on both strings. IsEnable compares
' case-insensitively while Equals does not, so the two can judge the same text differently.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CDriverPasswordSetting

#Region "Field"

        Private myEnable As String
        Private myPassword As String

#End Region


#Region "定数項目(コメント読み上げ)"
        ''' <summary>オン</summary>
        Public Const CONFUC_ON As String = "On"
        ''' <summary>オフ</summary>
        Public Const CONFUC_OFF As String = "Off"
#End Region

#Region "Property"

        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property Password() As String
            Set(ByVal Value As String)
                myPassword = Value
            End Set
            Get
                Return myPassword
            End Get
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            ' Enable starts empty rather than "Off"; IsEnable's getter turns that into "Off" on
            ' first read.
            myEnable = ""
            myPassword = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDriverPasswordSetting
            Dim objNew As New CDriverPasswordSetting

            With objNew
                .Enable = Me.Enable
                .Password = Me.Password
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDriverPasswordSetting) As Boolean
            With objInfo
                ' Equals is case-sensitive, so "on" and "On" are unequal here even though IsEnable
                ' reads True for both. A null objInfo throws NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Function"
        ''' <summary>
        ''' XmlIgnore leaves only the Enable text in the serialized form.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = CONFUC_ON
                Else
                    myEnable = CONFUC_OFF
                End If
            End Set
            Get
                ' A null or empty Enable is rewritten to "Off" in the field. A fresh object's
                ' Enable therefore changes from "" to "Off" once IsEnable is read, and Equals
                ' against a copy taken before that read then returns False.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = CONFUC_OFF
                End If
                ' Both sides are upper-cased before comparing, so "on", "On" and "ON" all give
                ' True.
                If myEnable.ToUpper.Equals(CONFUC_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class
End Namespace
