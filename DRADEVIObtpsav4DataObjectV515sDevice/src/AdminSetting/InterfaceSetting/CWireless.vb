' Holds a wireless interface's settings as plain strings together with a nested CWep.
' XmlSerializer writes them through the public read/write properties, under the namespace given in
' the XmlType attribute. Copy and Equals give the class value semantics: both walk every field in
' the same order and hand the nested CWep to CWep.Copy and CWep.Equals, which go on into its key
' list. Nothing is parsed or validated, so a channel, data rate or time-out is kept exactly as the
' text it was given.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless


        ''' <summary>
        ''' Every string starts as empty text, not Nothing. Equals calls .Equals on each of them, so
        ''' an instance whose setter received Nothing would throw at that field.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private mySsid As String = ""
        Private myChannel As String = ""
        Private myMode As String = ""
        Private myDataRate As String = ""
        Private myAuthenticationType As String = ""
        Private myMacAddress As String = ""
        Private myTimeOut As String = ""
        ''' <summary>
        ''' The CWep is created at construction, so Copy and Equals can call Wep.Copy and Wep.Equals
        ''' on a new instance. Replacing it with Nothing through the setter makes both calls throw.
        ''' </summary>
        Private myWep As CWep = New CWep


        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Ssid() As String
            Get
                Return (mySsid)
            End Get
            Set(ByVal value As String)
                mySsid = value
            End Set
        End Property


        Public Property Channel() As String
            Get
                Return (myChannel)
            End Get
            Set(ByVal value As String)
                myChannel = value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return (myMode)
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property

        Public Property DataRate() As String
            Get
                Return (myDataRate)
            End Get
            Set(ByVal value As String)
                myDataRate = value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return (myAuthenticationType)
            End Get
            Set(ByVal value As String)
                myAuthenticationType = value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return (myMacAddress)
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property Wep() As CWep
            Get
                Return (myWep)
            End Get
            Set(ByVal value As CWep)
                ' The setter stores the given object itself, so later changes made through the
                ' caller's reference are seen here too. Pass a Copy when an independent value is
                ' needed.
                myWep = value
            End Set
        End Property

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWireless

            ' New CWireless already creates its own CWep, which the Wep assignment below replaces.
            ' Strings are immutable, so sharing them between the source and the copy lets neither
            ' side change the other.
            Dim objCopyDest As New CWireless
            With objCopyDest
                .Enable = Me.Enable
                .Type = Me.Type
                .Ssid = Me.Ssid
                .Channel = Me.Channel
                .Mode = Me.Mode
                .DataRate = Me.DataRate
                .AuthenticationType = Me.AuthenticationType
                .MacAddress = Me.MacAddress
                .TimeOut = Me.TimeOut
                ' The nested WEP settings are copied through CWep.Copy, which in turn copies its
                ' key list, rather than sharing the source's CWep reference.
                .Wep = Me.Wep.Copy
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean

            ' objInfo must not be Nothing, because .Enable dereferences it first. The checks run
            ' in field order and stop at the first difference. For example, two instances that
            ' differ only in Ssid, "Lab" against "lab", return False at the Ssid check, because
            ' String.Equals is ordinal.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                If Me.Ssid.Equals(.Ssid) = False Then
                    Return False
                End If

                If Me.Channel.Equals(.Channel) = False Then
                    Return False
                End If

                If Me.Mode.Equals(.Mode) = False Then
                    Return False
                End If

                If Me.DataRate.Equals(.DataRate) = False Then
                    Return False
                End If

                If Me.AuthenticationType.Equals(.AuthenticationType) = False Then
                    Return False
                End If

                If Me.MacAddress.Equals(.MacAddress) = False Then
                    Return False
                End If

                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

                ' Recurses into CWep.Equals, which compares the enable flag, the key choice and
                ' the key list in the same way.
                If Me.Wep.Equals(.Wep) = False Then
                    Return False
                End If


            End With

            ' Reached only when all nine strings and the nested WEP settings match.
            Return True

        End Function

    End Class
End Namespace
