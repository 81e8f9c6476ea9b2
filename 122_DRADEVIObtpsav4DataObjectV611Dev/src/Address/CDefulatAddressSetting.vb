' Groups the default scan job, fax job and send job settings. Each property starts as a fresh
' instance, so none is Nothing after construction. Copy and Equals delegate to each member's own
' Copy and Equals.
Imports System.Xml.Serialization

Namespace Address
    <XmlType(Namespace:="DataObjectV611.Device.Address")> _
    Public Class CDefulatAddressSetting

        Public Property DefaultScanJob As CProgramKey = New CProgramKey
        Public Property DefaultFaxJob As CProgramKey = New CProgramKey
        Public Property DefaultSendJob As Parameter.CSendJobInf = New Parameter.CSendJobInf


        Public Function Copy() As CDefulatAddressSetting

            Dim objInfo As New CDefulatAddressSetting

            With objInfo
                ' Each member gets the result of its own Copy instead of sharing this instance's
                ' reference.
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                ' Stops at the first unequal member, so all three must match.
                If (Not (Me.DefaultScanJob.Equals(.DefaultScanJob))) Then
                    Return (False)
                End If
                If (Not (Me.DefaultFaxJob.Equals(.DefaultFaxJob))) Then
                    Return (False)
                End If
                If (Not (Me.DefaultSendJob.Equals(.DefaultSendJob))) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class
End Namespace
