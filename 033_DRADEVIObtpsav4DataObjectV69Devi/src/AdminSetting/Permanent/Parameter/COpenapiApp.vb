' Holds one app's icon-registration switch, list name and icon data, with the switch also readable
' and writable as a Boolean.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
Public Class COpenapiApp
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    Public Property IconRegistration As String
    Public Property AppListName As String

    ''' <summary>
    ''' Not written to XML, yet Copy and Equals include it, so two objects identical in XML can
    ''' still compare unequal.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IconData As String

    Public Sub New()
        IconRegistration = COMMON_OFF
        AppListName = "APP"
        IconData = ""
    End Sub
    Public Function Copy() As COpenapiApp
        Dim target As New COpenapiApp
        With target
            .IconRegistration = Me.IconRegistration
            .AppListName = Me.AppListName
            .IconData = Me.IconData
        End With
        Return target
    End Function
    ''' <summary>
    ''' Ordinal comparison of all three fields, icon data included; objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As COpenapiApp) As Boolean
        With objInfo
            If Not Me.IconRegistration.Equals(.IconRegistration) Then
                Return False
            End If
            If Not Me.AppListName.Equals(.AppListName) Then
                Return False
            End If
            If Not Me.IconData.Equals(.IconData) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Get is True only for the exact text On, so "on" or "ON" reads as False; Set always writes
    ''' one of the two constants.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsIconRegistration() As Boolean
        Get
            If Me.IconRegistration.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                Me.IconRegistration = COMMON_ON
            Else
                Me.IconRegistration = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
