Imports System.Xml.Serialization

''' <summary>
''' Top-level device data that groups authentication and address. Every member is created here,
''' so a new instance can be copied and compared at once. V515s carries no administrator settings
''' or boxes: its converters and plugins move only these two parts.
''' </summary>
<XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CDeviceData
    Private myAuthentication As New CAuthentication                                                                                      ' UserAuth データオブジェクト 
    Private myAddress As New CAddress                                                                                              ' Device data object - There is only one.


    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get

        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
    End Property

    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get

        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Deep copy of both parts. A part set to Nothing makes its Copy call throw.
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim setData As New CDeviceData
        With setData
            .Authentication = Authentication.Copy
            .Address = Me.Address.Copy
        End With
        Return setData

    End Function

    ''' <summary>
    ''' Compares the two parts in order and stops at the first difference. objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        With objInfo
            If Authentication.Equals(.Authentication) = False Then Return False
            If Me.Address.Equals(.Address) = False Then Return False
        End With
        Return True
    End Function
End Class
