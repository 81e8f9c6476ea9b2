Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Enable holds COMMON_ON or COMMON_OFF and starts as "Off".
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoLdapSearch
        ''' <summary>Auto Ldap Search Enable Flag (ON)</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Auto Ldap Search Enable Flag (OFF)</summary>
        Public Const COMMON_OFF As String = "Off"

        Private myEnable As String = COMMON_OFF
        ''' <summary>Property for Enable element</summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoLdapSearch
            Dim objInfo As New CAutoLdapSearch

            With objInfo
                .Enable = Me.Enable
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
        Public Overloads Function Equals(ByVal objInfo As CAutoLdapSearch) As Boolean
            With objInfo
                ' objInfo must not be Nothing. This side's Enable must not be Nothing either,
                ' which holds unless the setter assigns Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Property for myEnable element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable writes "Off" into an empty or Nothing Enable. The getter
                ' therefore changes Enable, its XML output and the result of Equals.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If

                ' Only the exact, case-sensitive "On" reads True.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnKerberos As Boolean)
                If blnKerberos = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
