' Groups the network fax report object and the network fax setting object into one permanent
' settings node. Each is copied through its own Copy and compared through its own Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax
        Private myNetworkFaxReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting

        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The new instance's default children are replaced by the copies, so what it holds depends
        ''' only on what the two child Copy methods return.
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax
            Dim objInfo As New CPermanentNetworkFax()
            With objInfo
                .NetworkFaxReport = Me.NetworkFaxReport.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the report before the setting and returns at the first difference. A Nothing
        ''' objInfo throws NullReferenceException as soon as .NetworkFaxReport is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False Then Return False
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
