' Pairs the system box configuration with the per-type box configuration, so that both travel as
' one object in XML and through copying and comparison. New builds both parts. Copy and Equals
' delegate to each part's own Copy and Equals, so the result is only as deep and as strict as
' those methods.
Imports System
Imports System.Xml.Serialization

Namespace Box
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.Box")> _
Public Class CBoxConfigurationInfo

#Region "Member Variable"
    Private mySystemBoxConfiguration As CSystemBoxConfiguration
    Private myBoxConfiguration As CBoxConfiguration
#End Region

#Region "Property"
    Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
        Get
            Return mySystemBoxConfiguration
        End Get
        Set(ByVal Value As CSystemBoxConfiguration)
            mySystemBoxConfiguration = Value
        End Set
    End Property

    Public Property BoxConfiguration() As CBoxConfiguration
        Get
            Return myBoxConfiguration
        End Get
        Set(ByVal Value As CBoxConfiguration)
            myBoxConfiguration = Value
        End Set
    End Property
#End Region

#Region "New()"
    Public Sub New()
        mySystemBoxConfiguration = New CSystemBoxConfiguration
        myBoxConfiguration = New CBoxConfiguration
    End Sub
#End Region

    Public Function Copy() As CBoxConfigurationInfo
        Dim objCopy As New CBoxConfigurationInfo
        With objCopy
            .SystemBoxConfiguration = SystemBoxConfiguration.Copy
            .BoxConfiguration = BoxConfiguration.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' objInfo and both of its parts must be non-Nothing. The system configuration is compared
    ''' first, and a difference there ends the check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
        With objInfo
            If Not Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration) Then Return False
            If Not Me.BoxConfiguration.Equals(.BoxConfiguration) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
