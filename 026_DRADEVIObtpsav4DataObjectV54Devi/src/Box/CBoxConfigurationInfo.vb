' Bundles the system box configuration and the per-type box configuration into one serializable
' object. Copy and Equals delegate to the two parts in turn. The constructor creates both parts,
' so neither call meets Nothing on a new instance.
Imports System.Xml.Serialization
Namespace Box
    <XmlType(Namespace:="DataObjectV54.Device.Box")> Public Class CBoxConfigurationInfo
#Region "Field"
        Private mySystemBoxConfiguration As CSystemBoxConfiguration
        Private myBoxConfiguration As CBoxConfiguration
#End Region

#Region "Properties"
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return mySystemBoxConfiguration
            End Get
            Set(ByVal value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = value
            End Set
        End Property
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return myBoxConfiguration
            End Get
            Set(ByVal value As CBoxConfiguration)
                myBoxConfiguration = value
            End Set
        End Property
#End Region

        Public Sub New()
            mySystemBoxConfiguration = New CSystemBoxConfiguration
            myBoxConfiguration = New CBoxConfiguration
        End Sub

        Public Function Copy() As CBoxConfigurationInfo
            Dim retObj As New CBoxConfigurationInfo
            With retObj
                ' Calls each part's Copy instead of sharing this instance's references.
                .SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
                .BoxConfiguration = Me.BoxConfiguration.Copy
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
            ' objInfo must not be Nothing; the first unequal part ends the comparison with False.
            With objInfo
                If Not (Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration)) Then Return False
                If Not (Me.BoxConfiguration.Equals(.BoxConfiguration)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
