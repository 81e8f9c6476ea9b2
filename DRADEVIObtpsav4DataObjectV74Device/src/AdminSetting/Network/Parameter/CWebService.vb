' Holds the web service settings for XML serialization: SSL and publication flags stored as
' "On"/"Off" text, a friendly name and a nested verification-strength object. The Is-prefixed
' Boolean properties are XmlIgnore views that translate between True/False and the two text
' values. Copy and Equals cover the four serialized properties, with the nested object handled by
' its own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CVerificationStrength
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
Public Class CWebService

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Shadows hides any inherited member of the same name, so this overload is chosen only through
    ''' a CWebService-typed reference.
    ''' </summary>
    Public Shadows Function Copy() As CWebService
        Dim _Obj As New CWebService
        With _Obj
            .EnableSsl = Me.EnableSsl
            .FriendlyName = Me.FriendlyName
            ' The nested object is copied through its own Copy so the clone does not share it with
            ' the source; the strings are immutable and can be assigned directly.
            .VerificationStrength = Me.VerificationStrength.Copy
            .PublicationService = Me.PublicationService
        End With
        Return _Obj
    End Function

    ''' <summary>
    ''' Case-sensitive: an EnableSsl of "on" differs from "On" here, even though IsEnableSsl reads
    ''' both as True.
    ''' </summary>
    Public Shadows Function Equals(ByVal objInfo As CWebService) As Boolean
        With objInfo
            If Not (Me.EnableSsl.Equals(.EnableSsl)) Then Return False
            If Not (Me.FriendlyName.Equals(.FriendlyName)) Then Return False
            If Not (Me.VerificationStrength.Equals(.VerificationStrength)) Then Return False
            If Not (Me.PublicationService.Equals(.PublicationService)) Then Return False
        End With
        Return True
    End Function

#Region "Properties"
    Private myEnableSsl As String = FUNC_STATUS_OFF
    Public Property EnableSsl() As String
        Get
            Return myEnableSsl
        End Get
        Set(ByVal value As String)
            myEnableSsl = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property IsEnableSsl() As Boolean
        Get
            ' Only the exact text "Off" reads as False; any other value, including "" or "on",
            ' reads as True.
            If myEnableSsl = FUNC_STATUS_OFF Then
                Return (False)
            Else
                Return (True)
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myEnableSsl = FUNC_STATUS_ON
            Else
                myEnableSsl = FUNC_STATUS_OFF
            End If
        End Set
    End Property

    Private myFriendlyName As String = ""
    Public Property FriendlyName() As String
        Get
            Return myFriendlyName
        End Get
        Set(ByVal value As String)
            myFriendlyName = value
        End Set
    End Property

    Private myVerificationStrength As CVerificationStrength = New CVerificationStrength
    Public Property VerificationStrength() As CVerificationStrength
        Get
            Return myVerificationStrength
        End Get
        Set(ByVal value As CVerificationStrength)
            myVerificationStrength = value
        End Set
    End Property

    Private myPublicationService As String = FUNC_STATUS_OFF
    Public Property PublicationService() As String
        Get
            Return myPublicationService
        End Get
        Set(ByVal value As String)
            myPublicationService = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property IsPublicationService() As Boolean
        Get
            ' Empty or Nothing is rewritten to "Off" in the field itself, so reading this property
            ' can change what PublicationService and Equals later see.
            If (myPublicationService Is Nothing OrElse myPublicationService.Length = 0) Then
                myPublicationService = FUNC_STATUS_OFF
            End If
            ' Unlike IsEnableSsl, only the exact text "On" reads as True, so unknown values fall
            ' to False here.
            If myPublicationService.Equals(FUNC_STATUS_ON) Then
                Return (True)
            Else
                Return (False)
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myPublicationService = FUNC_STATUS_ON
            Else
                myPublicationService = FUNC_STATUS_OFF
            End If
        End Set
    End Property
#End Region

#Region "Const"
    ''' <summary>
    ''' Private, so outside code must write the literal "On"/"Off" or go through the Boolean
    ''' properties.
    ''' </summary>
    Private Const FUNC_STATUS_ON As String = "On"
    Private Const FUNC_STATUS_OFF As String = "Off"
#End Region
End Class
End Namespace
