' Pairs the network fax report settings with the network fax settings, both created with New as
' fields. Copy returns a new instance holding each part's own Copy. Equals is true only when both
' parts compare equal, and it checks the report first.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax

#Region "member"
        '[メンバ変数]

        ''' <summary>レポート</summary>
        Private myNetworkFaxReport As New CNetworkFaxReport
        ''' <summary>ネットワークFAX</summary>
        Private myNetworkFaxSetting As New CNetworkFaxSetting
#End Region

#Region "プロパティ"
        ''' <summary>レポート</summary>
        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return (myNetworkFaxReport)
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property
        ''' <summary>ネットワークFAX</summary>
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return (myNetworkFaxSetting)
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property
#End Region

#Region "method"


        Public Function Copy() As CPermanentNetworkFax

            Dim NewPermanentNetworkFax As New CPermanentNetworkFax

            With NewPermanentNetworkFax
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return (NewPermanentNetworkFax)
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it applies only when the argument is
        ''' typed CPermanentNetworkFax. objInfo and both parts on this side must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean

            With objInfo
                If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then
                    Return (False)
                End If
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
