' Holds two status strings, Modem and Controller, for XML serialization, with a copy and a
' two-field comparison.
Namespace AdminInfo.PartStatus
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")>
    Public Class CRds

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Property "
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
#End Region

#Region " Method "
        ''' <summary>
        ''' Both fields are immutable strings, so the copy shares nothing mutable with the original.
        ''' </summary>
        Public Function Copy() As CRds
            Dim objInfo As New CRds
            With objInfo
                .Modem = Me.Modem
                .Controller = Me.Controller
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Both fields must match exactly, including case, and the argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean
            With objInfo
                If Not Me.Modem.Equals(.Modem) Then Return False
                If Not Me.Controller.Equals(.Controller) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
