' Holds AppleTalk settings: an enable flag kept as text, a printer name and a nested CZone,
' serialized under the XML type name AppleTalk. Copy and Equals give value semantics and hand the
' zone to CZone.Copy and CZone.Equals. IsEnable is a Boolean view over the same stored text. The
' serializer ignores it, so only the string form is written.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType("AppleTalk")> _
    Public Class CAppleTalk

        ''' <summary>
        ''' Starts as "False" rather than empty text. IsEnable converts this text to Boolean, and an
        ''' empty string would make that conversion throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"
        Private myPrinterName As String = ""
        Private myZone As CZone = New CZone

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property PrinterName() As String
            Get
                Return (myPrinterName)
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        Public Property Zone() As CZone
            Get
                Return (myZone)
            End Get
            Set(ByVal value As CZone)
                myZone = value
            End Set
        End Property

        ''' <summary>
        ''' Copying
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAppleTalk

            Dim objCopyDest As New CAppleTalk
            With objCopyDest
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                ' The zone is copied through CZone.Copy instead of assigning the same reference.
                .Zone = Me.Zone.Copy
            End With

            Return objCopyDest

        End Function

        Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean

            ' objInfo must not be Nothing. The three checks return at the first mismatch, using
            ' ordinal String.Equals for the two strings and CZone.Equals for the zone.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PrinterName.Equals(.PrinterName) Then Return False
                If Not Me.Zone.Equals(.Zone) Then Return False

            End With

            Return True

        End Function
        <XmlIgnore()>
        Public Property IsEnable As Boolean
            Get
                ' Converting a String with CType accepts "True" or "False" in any letter case and
                ' numeric text such as "0" (False) or "1" (True); any other text, including empty
                ' text, throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes exactly "True" or "False". If Enable held "true", setting IsEnable
                ' to True changes it to "True", and Equals then reports a difference from an
                ' instance still holding "true".
                myEnable = CStr(value)
            End Set
        End Property
    End Class
End Namespace
