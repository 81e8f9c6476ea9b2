' Holds an enable switch together with a user name and password, all as strings, with Copy
' producing a field-for-field duplicate and Equals comparing all three. The switch is stored as
' On/Off text and read as a Boolean through IsEnable, which is kept out of XML.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    Public Class CSearchAttributeAuth

#Region "定数定義"
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "変数定義"
        ''' <summary>
        ''' The defaults are disabled, with an empty user and an empty password.
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Private myUser As String = ""
        Private myPassword As String = ""
#End Region

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property User() As String
            Get
                Return (myUser)
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return (myPassword)
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property


        Public Sub New()
        End Sub

        Public Function Copy() As CSearchAttributeAuth
            Dim LocalVar As New CSearchAttributeAuth()
            With LocalVar
                .Enable = Me.Enable
                .User = Me.User
                .Password = Me.Password
            End With
            Return LocalVar
        End Function

        ''' <summary>
        ''' Compares all three fields ordinally and case-sensitively. objInfo must not be Nothing,
        ''' and a Nothing field on this side throws. Enable values "on" and "On" count as different
        ''' here, even though IsEnable reads both as True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return (False)
                End If

                If Not User.Equals(.User) Then
                    Return (False)
                End If

                If Not Password.Equals(.Password) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A Nothing or empty value is rewritten to Off, so reading IsEnable can change
                ' what Enable returns later.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Me.myEnable = CSearchAttributeAuth.COMMON_OFF
                End If
                ' Unlike the equality check, this comparison ignores case, so "ON", "on" and "On"
                ' all give True.
                If Me.myEnable.ToUpper.Equals(CSearchAttributeAuth.COMMON_ON.ToUpper) Then
                    Return (True)
                End If
                Return (False)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = CSearchAttributeAuth.COMMON_ON
                Else
                    Me.myEnable = CSearchAttributeAuth.COMMON_OFF
                End If
            End Set
        End Property

    End Class


End Namespace
