' Holds two text values, Modem and Controller, both starting as empty strings, in an object that
' can be serialized to XML. Copy builds a new instance with the same two values. Equals compares
' them field by field with ordinal string equality.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class CRds

        Public Sub New()
        End Sub

        Private myModem As String = ""
        Public Property Modem() As String
            Get
                Return myModem
            End Get
            Set(ByVal Value As String)
                myModem = Value
            End Set
        End Property
        Private myController As String = ""
        Public Property Controller() As String
            Get
                Return myController
            End Get
            Set(ByVal Value As String)
                myController = Value
            End Set
        End Property
        Public Function Copy() As CRds
            Dim objInfo As New CRds
            With objInfo
                .Modem = Modem
                .Controller = Controller
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so it runs only when the
        ''' argument is typed as CRds. objInfo must not be Nothing, and neither may this object's
        ''' own fields, because Equals is called on them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean
            With objInfo
                If Not Modem.Equals(.Modem) Then Return False
                If Not Controller.Equals(.Controller) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
