' Pairs the system box configuration with the relay, user and bulletin-board box configuration for
' XML serialization under the Box namespace. Both parts are created with the instance. Copy and
' Equals delegate to each part's own Copy and Equals, so this class adds no comparison or copying
' rules of its own.
Namespace Box

    ''' <summary>
    ''' Box Information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
        Public Class CBoxConfigurationInfo

#Region " Values "
        ''' <summary>
        ''' System Box Setting Information
        ''' </summary>
        ''' <remarks></remarks>
        Private mySystemBoxConfiguration As New CSystemBoxConfiguration
        ''' <summary>
        ''' Box Information
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxConfiguration As New CBoxConfiguration
#End Region

#Region " Properties "
        ''' <summary>
        ''' System Box Setting Information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return (mySystemBoxConfiguration)
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                ' The setters accept Nothing, yet Copy and Equals call into both parts, so each
                ' must hold an instance at that point.
                mySystemBoxConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' Box Information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return (myBoxConfiguration)
            End Get
            Set(ByVal Value As CBoxConfiguration)
                myBoxConfiguration = Value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationInfo
            ' The new instance's default parts are replaced by whatever each part's Copy returns.
            ' The box-configuration half is therefore a separate object tree from this one.
            Dim objSystemBoxConfigurationInfo As New CBoxConfigurationInfo

            'PROPERTY
            objSystemBoxConfigurationInfo.SystemBoxConfiguration = SystemBoxConfiguration.Copy()
            objSystemBoxConfigurationInfo.BoxConfiguration = BoxConfiguration.Copy()

            Return (objSystemBoxConfigurationInfo)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The system configuration is checked first, and a
                ' mismatch there returns False without comparing the box configuration.
                If SystemBoxConfiguration.Equals(objInfo.SystemBoxConfiguration) = False Then Return False
                If BoxConfiguration.Equals(objInfo.BoxConfiguration) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
