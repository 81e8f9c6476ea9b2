' Pairs a system-wide box configuration with the per-type box configuration so that both can be
' copied and compared as one unit. The constructor creates both parts, Copy copies each part
' through its own Copy, and Equals checks the system part before the per-type part.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace:="DataObjectV70.Device.Box")>
Public Class CBoxConfigurationInfo

    Private mySystemBoxConfiguration As CSystemBoxConfiguration
    Private myBoxConfiguration As CBoxConfiguration

    Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
        Get
            Return Me.mySystemBoxConfiguration
        End Get
        Set(ByVal Value As CSystemBoxConfiguration)
            Me.mySystemBoxConfiguration = Value
        End Set
    End Property

    Public Property BoxConfiguration() As CBoxConfiguration
        Get
            Return Me.myBoxConfiguration
        End Get
        Set(ByVal Value As CBoxConfiguration)
            Me.myBoxConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' Both parts start non-null because Copy and Equals call members on them without checking.
    ''' </summary>
    Public Sub New()
        mySystemBoxConfiguration = New CSystemBoxConfiguration
        myBoxConfiguration = New CBoxConfiguration
    End Sub

    Public Function Copy() As CBoxConfigurationInfo
        Dim target As New CBoxConfigurationInfo

        target.SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
        target.BoxConfiguration = Me.BoxConfiguration.Copy

        Copy = target
    End Function

    ''' <summary>
    ''' A Nothing objInfo, or a part set to Nothing on either side, raises an exception instead of
    ''' returning False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
        With objInfo
            If Not Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration) Then
                Equals = False
            ElseIf Not Me.BoxConfiguration.Equals(.BoxConfiguration) Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class
End Namespace
