' Holds IEEE 802.1X settings: an On/Off enable text, a nested CSupplicant and a LanStop text. Copy
' deep-copies the supplicant and copies the strings. Equals compares Enable, Supplicant and
' LanStop in order. IsEnable maps Enable to a Boolean with COMMON_ON and COMMON_OFF and, unlike
' the getter in CCertificateVerification, never writes to the field while reading.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x

        Public Const COMMON_ON As String = "On" ' Specify the value when On.
        Public Const COMMON_OFF As String = "Off" ' Specify the value when Off.

        ''' <summary>
        ''' Defaults to "". IsEnable treats that as off and leaves it as it is.
        ''' </summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the instance; Copy and Equals dereference it, so it must not be set to
        ''' Nothing.
        ''' </summary>
        Private mySupplicant As New CSupplicant
        Public Property Supplicant() As CSupplicant
            Get
                Return Me.mySupplicant
            End Get
            Set(ByVal Value As CSupplicant)
                Me.mySupplicant = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty and is compared as text; nothing in this class converts it.
        ''' </summary>
        Private myLanStop As String = ""
        Public Property LanStop() As String
            Get
                Return Me.myLanStop
            End Get
            Set(ByVal Value As String)
                Me.myLanStop = Value
            End Set
        End Property

        ''' <summary>CIeee8021x</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CIeee8021x

            Dim objInfo As New CIeee8021x

            With objInfo
                .Enable = Me.Enable
                ' Deep copy, so the clone and the original do not share one CSupplicant.
                ' DirectCast requires the result to be a CSupplicant.
                .Supplicant = DirectCast(Me.Supplicant.Copy(), CSupplicant)
                .LanStop = Me.LanStop
            End With

            Copy = objInfo

            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021x) As Boolean

            ' objInfo must not be Nothing, and each string on this instance must be non-Nothing.
            ' Comparison is ordinal, so "on" and "On" differ.
            With objInfo

                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                'Supplicant
                If Not Me.Supplicant.Equals(.Supplicant) Then
                    Return False
                End If

                'LanStop
                If Not Me.LanStop.Equals(.LanStop) Then
                    Return False
                End If

            End With

            objInfo = Nothing

            Return True

        End Function
#End Region

#Region "Cast Methods"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Return False
                End If
                ' Only the exact text "On" counts; "on" or "True" read as False.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)

                ' After any assignment through this setter, Enable holds "On" or "Off". The empty
                ' default comes back only if Enable itself is set to "".
                If Value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If

            End Set
        End Property
#End Region

    End Class

End Namespace
