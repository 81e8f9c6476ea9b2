' Holds the AppleTalk settings: an enable flag stored as text, a printer name and a nested zone
' object, serialized as the XML type AppleTalk. The constructor gives every field a non-null
' value. Copy and Equals rely on that, because both call members on each field. Copy copies the
' strings and takes the zone through its own Copy, and IsEnable exposes the enable text as a
' Boolean outside XML.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="AppleTalk")> _
    Public Class CAppleTalk

#Region "Member Valiable"
        Private myEnable As String
        Private myPrinterName As String
        Private myZone As CZone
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
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property
        Public Property Zone() As CZone
            Get
                Return myZone
            End Get
            Set(ByVal value As CZone)
                myZone = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            myEnable = "False"
            myPrinterName = ""
            myZone = New CZone()
        End Sub
#End Region

        Public Function Copy() As CAppleTalk
            Dim [myClass] As New CAppleTalk

            With [myClass]
                .Enable = Enable
                .PrinterName = PrinterName
                .Zone = Zone.Copy()
            End With

            Return [myClass]

        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive string checks in field order and ends at the first
        ''' mismatch. A Nothing argument, or a property set to Nothing, throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If PrinterName.Equals(.PrinterName) = False Then Return False
                If Zone.Equals(.Zone) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' The setter writes CStr output, True or False. The getter throws InvalidCastException on
        ''' text such as On or an empty string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
