' Holds modem and controller values as strings, with a Copy that duplicates both into a new
' instance and an Equals overload that compares them in order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace AdminInfo.PartStatus
<XmlType(Namespace:="DataObjectV51.Device.AdminInfo.PartStatus")> _
Public Class CRds
    Private myModem As String = ""
    Private myController As String = ""

    Public Property Modem() As String
        Get
            Return myModem
        End Get
        Set(ByVal Value As String)
            myModem = Value
        End Set
    End Property
    Public Property Controller() As String
        Get
            Return myController
        End Get
        Set(ByVal Value As String)
            myController = Value
        End Set
    End Property

    Public Function Copy() As CRds
        Dim objRtn As CRds

        objRtn = New CRds
        With objRtn
            .Modem = Modem
            .Controller = Controller
        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Declared Overloads, so Object.Equals(Object) is kept and still compares by reference. This
    ''' version compares Modem and then Controller with ordinal String.Equals, and objInfo must not
    ''' be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean
        With objInfo

            If Me.Modem.Equals(.Modem) = False Then
                Return False
            End If

            If Me.Controller.Equals(.Controller) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
