Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' Groups the system box configuration with the per-type box counts.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
        Public Class CBoxConfigurationInfo

        ' Variables
        Private mySystemBoxConfiguration As New CSystemBoxConfiguration()
        ''' <summary>
        ''' Both parts are created with the instance, so Copy and Equals can call into them on a new
        ''' object.
        ''' </summary>
        Private myBoxConfiguration As New CBoxConfiguration()


        ''' <summary>
        ''' SystemBoxConfiguration  Property
        ''' </summary>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return Me.mySystemBoxConfiguration
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                Me.mySystemBoxConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' BoxConfiguration  Property
        ''' </summary>
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return Me.myBoxConfiguration
            End Get
            Set(ByVal Value As CBoxConfiguration)
                Me.myBoxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy of this instance.
        ''' </summary>
        Public Function Copy() As CBoxConfigurationInfo
            Dim objDest As New CBoxConfigurationInfo()

            With objDest
                ' Relies on CSystemBoxConfiguration.Copy for a separate copy of the system part.
                .SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
                .BoxConfiguration = Me.BoxConfiguration.Copy

            End With

            Return objDest
        End Function

        ''' <summary>
        ''' Compares two CBoxConfigurationInfo objects. 
        ''' The result specifies whether the values of both objects are equal.
        ''' </summary>
        ''' <param name="objInfo">Object to compare</param>
        ''' <returns>true if the given CBoxConfigurationInfo is equal to this instance</returns>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean

            With objInfo
                ' Both parts must be equal, and each is compared by its own Equals.
                If Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration) = False Then Return False
                If Me.BoxConfiguration.Equals(.BoxConfiguration) = False Then Return False

            End With

            Return True

        End Function
    End Class
End Namespace
