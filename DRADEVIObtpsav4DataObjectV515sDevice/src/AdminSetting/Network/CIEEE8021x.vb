' Holds an on/off switch, a nested Parameter.CSupplicant and a LanStop text as a serializable
' object of XML type Ieee8021x. IsEnable turns the On/Off text into a Boolean and back without
' being serialized. Copy and Equals cover the three stored members, the supplicant through its own
' Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x

#Region "Declarations"

        ''' <summary>
        ''' Empty by default. IsEnable reads empty as False, and its setter writes only On or Off.
        ''' </summary>
        Private myEnable As String = ""
        Private mySupplicant As New Parameter.CSupplicant()
        ''' <summary>
        ''' Stored as given; this class has no constants or Boolean view for it.
        ''' </summary>
        Private myLanStop As String = ""

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Properties"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Supplicant() As Parameter.CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal Value As Parameter.CSupplicant)
                mySupplicant = Value
            End Set
        End Property

        Public Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal Value As String)
                myLanStop = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CIeee8021x
            Dim objCopy As New CIeee8021x
            With objCopy
                .Enable = Me.Enable
                .Supplicant = Me.Supplicant.Copy
                .LanStop = Me.LanStop
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Reading IsEnable never alters Enable here, so it cannot change this result. An empty
        ''' Enable and Off still differ here, though both read as False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Supplicant.Equals(.Supplicant) Then Return False
                If Not Me.LanStop.Equals(.LanStop) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "Properties"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If

                ' Exact, case-sensitive match: only On is True, so on or True read False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set

        End Property
#End Region
    End Class
End Namespace
