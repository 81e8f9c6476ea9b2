' Holds an On/Off enable string plus a user name and password as plain strings, all serialized to
' XML, and an XmlIgnore Boolean IsEnable over the enable text. The constructor sets each member,
' so Copy and Equals can dereference them on a new instance.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    Public Class CSearchAttributeAuth

#Region "Constant"

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "Member"

        Private myEnable As String
        Private myUser As String
        Private myPassword As String

#End Region

#Region "Property"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
            myEnable = COMMON_OFF
            myUser = ""
            myPassword = ""
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Plain assignment suffices for an independent copy, since every member is an immutable
        ''' string.
        ''' </summary>
        Public Function Copy() As CSearchAttributeAuth

            Dim oClone As New CSearchAttributeAuth

            With oClone
                .Enable = Me.Enable
                .User = Me.User
                .Password = Me.Password
            End With

            Return oClone
        End Function
        ''' <summary>
        ''' Compares Enable, User and Password ordinally, with case mattering, and returns False at
        ''' the first difference. objInfo and this object's strings must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.User.Equals(.User) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#Region "[Common]"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty or Nothing Enable is stored back as "Off" during the read, so later
                ' reads of Enable return "Off".
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                ' Case is ignored, so "ON" and "on" are True; any other text is False and stays as
                ' stored.
                If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the canonical "On" or "Off" is ever written by the setter.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#End Region

    End Class
End Namespace
