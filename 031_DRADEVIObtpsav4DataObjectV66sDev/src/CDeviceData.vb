Imports System.Xml.Serialization

''' <summary>
''' Top-level device record holding credentials and address. Both start non-Nothing so Copy and
''' Equals work on a new instance. V66s carries no administrator settings or boxes: its converters
''' and plugins move only these two parts.
''' </summary>
<XmlType(Namespace:="DataObjectV66s.Device")> _
Public Class CDeviceData

    Private myAuthentication As CAuthentication = New CAuthentication

    Private myAddress As CAddress = New CAddress

    Public Property Authentication() As CAuthentication
        Set(ByVal value As CAuthentication)
            myAuthentication = value
        End Set
        Get
            Return myAuthentication
        End Get
    End Property

    Public Property Address() As CAddress
        Set(ByVal value As CAddress)
            myAddress = value
        End Set
        Get
            Return myAddress
        End Get
    End Property

    ''' <summary>
    ''' Each member is taken from its own Copy. Keep the list in step with Equals.
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim cpyDeviceData As CDeviceData = New CDeviceData
        cpyDeviceData.Authentication = Me.Authentication.Copy


        cpyDeviceData.Address = Me.Address.Copy

        Copy = cpyDeviceData

    End Function
    ''' <summary>
    ''' Returns False at the first unequal member. A Nothing argument throws.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        With objInfo
            If Not Me.Authentication.Equals(.Authentication) Then
                Return False
            End If
            If Not Me.Address.Equals(.Address) Then
                Return False
            End If
        End With

        Return True
    End Function

End Class
