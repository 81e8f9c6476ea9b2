Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Enable starts as "On" and PollingInterval as "15". Both are kept as text, and
    ''' PollingInterval is not checked for being numeric.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoReceiveCheck
        ''' <summary>
        ''' Enable Property
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = Enable_On
        ''' <summary>
        ''' PollingInterval Property
        ''' </summary>
        ''' <remarks></remarks>
        Private myPollingInterval As String = "15"

        ''' <summary>On Value of the Enable Property</summary>
        ''' <remarks></remarks>
        Private Const Enable_On As String = "On"
        ''' <summary>Off Value of the Enable Property</summary>
        ''' <remarks></remarks>
        Private Const Enable_Off As String = "Off"

        ''' <summary>
        ''' Enable Property
        ''' </summary>
        ''' <value>Enable Property : On or Off</value>
        ''' <returns>Enable Property : On or Off</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal strEnable As String)
                myEnable = strEnable
            End Set
        End Property

        ''' <summary>
        ''' PollingInterval Property
        ''' </summary>
        ''' <value>Interval to Check receive of Polling SMTP server</value>
        ''' <returns>Interval to Check receive of Polling SMTP server</returns>
        ''' <remarks></remarks>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal strPollingInterval As String)
                myPollingInterval = strPollingInterval
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Create object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoReceiveCheck
            Dim objInfo As New CAutoReceiveCheck

            With objInfo
                .Enable = Me.Enable
                .PollingInterval = Me.PollingInterval
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Check object
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Identical
        ''' False:Nonidentical</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                ' Intervals are compared as text, so "015" and "15" differ.
                If Not Me.PollingInterval.Equals(.PollingInterval) Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' enable Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get

                ' The VB = operator treats Nothing as "", so a Nothing Enable reads False here.
                ' Unlike the getter in CAutoLdapSearch, this getter does not rewrite the field.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If

            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

    End Class

End Namespace
