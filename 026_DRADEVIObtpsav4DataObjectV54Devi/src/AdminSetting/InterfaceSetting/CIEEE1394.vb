' Serializable placeholder for IEEE 1394 settings with no data: Copy returns a fresh empty
' instance, and Equals returns True for any argument, including Nothing, because its With block
' reads no members.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

        Public Sub New()
        End Sub

        Public Function Copy() As CIEEE1394
            Copy = New CIEEE1394()
            With Copy

            End With
        End Function

        ''' <summary>
        ''' ”äŠrƒtƒ‰ƒO
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            With objInfo

            End With
            Return True
        End Function

    End Class

End Namespace
