' Holds the persistent network fax settings as two parts, a report and a setting, each created up
' front so a new instance has both. Copy gives the new instance each part's own Copy, and Equals
' checks the report before the setting and stops at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CPermanentNetworkFax

        Private myNetworkFaxReport As CNetworkFaxReport = New CNetworkFaxReport
        Private myNetworkFaxSetting As CNetworkFaxSetting = New CNetworkFaxSetting

        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return Me.myNetworkFaxReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                Me.myNetworkFaxReport = Value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                Me.myNetworkFaxSetting = Value
            End Set
        End Property

        Public Function Copy() As CPermanentNetworkFax
            Dim destination As New CPermanentNetworkFax
            With destination
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Copy = destination
        End Function

        ''' <summary>
        ''' Overloads leaves Object.Equals as reference equality. objInfo must not be Nothing, and
        ''' both parts of this object must be set.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then Return False
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
