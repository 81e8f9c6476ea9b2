' Carries no settings for the IEEE 1394 interface. Copy returns a new empty instance, and Equals
' returns True without inspecting its argument, so any two instances compare equal.
Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394
#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CIEEE1394
            Dim ret As New CIEEE1394

            With ret
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            With objInfo
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
