Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>FtpPrintPasswordChange</summary>
    <XmlTypeAttribute(TypeName:="FtpPrintPasswordChange")> _
    Public Class CFtpPrintPasswordChange

        Private myCurrentPassword As String = String.Empty
        Private myPassword As String = String.Empty
        ''' <summary>
        ''' InitialPassword defaults to InitialPassword_Off, while both password strings start
        ''' empty.
        ''' </summary>
        Private myInitialPassword As String = InitialPassword_Off

        Public Const InitialPassword_On As String = "On"
        Public Const InitialPassword_Off As String = "Off"

        '******************************************************************************************
        ' FTP Printê›íË - FtpPrintPasswordChange 
        '******************************************************************************************

        '=========================================================
        ' ÉvÉçÉpÉeÉB
        '=========================================================
        ''' <summary>åªç›ÇÃÉpÉXÉèÅ[Éh</summary>
        Public Property CurrentPassword() As String
            Get
                Return myCurrentPassword
            End Get
            Set(ByVal Value As String)
                myCurrentPassword = Value
            End Set
        End Property

        ''' <summary>FTPÉvÉäÉìÉg(ìñè]àÛç◊)ÉpÉXÉèÅ[Éh</summary>
        Public Property [Password]() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>èâä˙ÉpÉXÉèÅ[ÉhÇ©Ç«Ç§Ç©(On=èâä˙ Off=èâä˙è„èëÇ´Ç≥ÇÍÇƒÇ¢ÇÈ)</summary>
        Public Property InitialPassword() As String
            Get
                Return myInitialPassword
            End Get
            Set(ByVal Value As String)
                myInitialPassword = Value
            End Set
        End Property

        '=========================================================
        ' ÉRÉìÉXÉgÉâÉNÉ^
        '=========================================================

        Public Sub New()
        End Sub

        Public Function Copy() As CFtpPrintPasswordChange

            ' The copy carries both password strings as plain text alongside the InitialPassword
            ' flag.
            Dim objInfo As New CFtpPrintPasswordChange

            With objInfo
                .CurrentPassword = CurrentPassword
                .Password = Password
                .InitialPassword = InitialPassword
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CFtpPrintPasswordChange) As Boolean

            ' objInfo must not be Nothing, and no field on either side may be Nothing. Both
            ' passwords are compared ordinally, so a difference in letter case alone makes the
            ' records unequal.
            With objInfo
                If CurrentPassword.Equals(.CurrentPassword) = False _
                Then Return False
                If Password.Equals(.Password) = False _
                Then Return False
                If InitialPassword.Equals(.InitialPassword) = False _
                Then Return False
            End With

            Return True

        End Function

#Region " bool "
        ''' <summary>èâä˙ÉpÉXÉèÅ[ÉhÇ©Ç«Ç§Ç©(On=èâä˙ Off=èâä˙è„èëÇ´Ç≥ÇÍÇƒÇ¢ÇÈ)<para>InitialPassword_On = True</para></summary>
        <XmlIgnore()> _
        Public Property IsInitialPassword() As Boolean
            Get
                ' Unlike the On/Off views in the other records, this getter has no fallback for
                ' Nothing: a Nothing InitialPassword throws here. Only the exact text "On" gives
                ' True.
                Return myInitialPassword.Equals(InitialPassword_On)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean setter only ever stores InitialPassword_On or InitialPassword_Off.
                If Value Then
                    myInitialPassword = InitialPassword_On
                Else
                    myInitialPassword = InitialPassword_Off
                End If
            End Set
        End Property
#End Region ' bool

    End Class

End Namespace
