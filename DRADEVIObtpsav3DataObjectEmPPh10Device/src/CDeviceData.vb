' Wraps one CAuthentication, created with each instance so Copy and Equals can use it at once.
' Copy builds a new CDeviceData holding Authentication.Copy(), and Equals defers wholly to
' Authentication.Equals.
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device
    ''' <summary>
    ''' DeviceData
    ''' </summary>
    <XmlType(Namespace:="DataObjectEmPPh10.Device")> _
    Public Class CDeviceData
        ''' <summary>
        ''' Authentication
        ''' </summary>
        Private myAuthentication As New CAuthentication()
        ''' <summary>
        ''' Assigning Nothing here makes Copy and Equals throw a NullReferenceException, since both
        ''' call members of Authentication without a check.
        ''' </summary>
        Public Property Authentication() As CAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As CAuthentication)
                myAuthentication = Value
            End Set
        End Property
        Public Function Copy() As CDeviceData
            Dim objCopier As New CDeviceData()

            With objCopier
                .Authentication = Me.Authentication.Copy()
            End With

            Return objCopier

        End Function
        ''' <summary>
        ''' objInfo and its Authentication must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceData) As Boolean

            With objInfo
                If Me.Authentication.Equals(.Authentication) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class

End Namespace
