' Carries three text settings for a password change in XML-serializable form: the current
' password, the new password and an On/Off initial-password flag. Copy and Equals treat all three
' as plain strings, and IsInitialPassword offers a Boolean view of the flag that XML ignores.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="FtpPrintPasswordChange")>
    Public Class CFtpPrintPasswordChange
        Private myCurrentPassword As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' Starts as "Off". Nothing in this class replaces a null value, so the flag must hold text
        ''' before IsInitialPassword is read.
        ''' </summary>
        Private myInitialPassword As String = InitialPassword_Off

#Region "Property"
        Public Property CurrentPassword() As String
            Get
                Return myCurrentPassword
            End Get
            Set(ByVal value As String)
                myCurrentPassword = value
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

        Public Property InitialPassword() As String
            Get
                Return myInitialPassword
            End Get
            Set(ByVal value As String)
                myInitialPassword = value
            End Set
        End Property
#End Region

        Public Const InitialPassword_On As String = "On"
        Public Const InitialPassword_Off As String = "Off"

#Region "Method"
        ''' <summary>
        ''' All three fields are strings, so plain assignment gives a copy that shares no mutable
        ''' state with this instance.
        ''' </summary>
        Public Function Copy() As CFtpPrintPasswordChange
            Dim obj As New CFtpPrintPasswordChange
            With obj
                .CurrentPassword = CurrentPassword
                .Password = Password
                .InitialPassword = InitialPassword
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compares the two passwords and the flag with ordinal, case-sensitive String.Equals and
        ''' stops at the first mismatch. objInfo and this instance's three fields must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpPrintPasswordChange) As Boolean
            With objInfo
                If Not CurrentPassword.Equals(.CurrentPassword) Then
                    Return False
                End If
                If Not Password.Equals(.Password) Then
                    Return False
                End If
                If Not InitialPassword.Equals(.InitialPassword) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Method(IsInitialPassword)"
        <XmlIgnore()>
        Public Property IsInitialPassword() As Boolean
            Get
                ' Only the exact text "On" reads as true; "on", "" or any other text reads as
                ' false.
                If myInitialPassword.Equals(InitialPassword_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Stores one of the two constants, so reading back gives the Boolean that was
                ' written.
                If value = True Then
                    myInitialPassword = InitialPassword_On
                Else
                    myInitialPassword = InitialPassword_Off
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
