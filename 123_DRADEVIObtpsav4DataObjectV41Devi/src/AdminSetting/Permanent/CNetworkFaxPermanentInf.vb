' Holds the network fax report and the network fax setting as one pair, and both are created on
' construction. Copy rebuilds the pair from each part's own Copy. Equals returns True only when
' both parts report equal, and it checks Report first.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CNetworkFaxPermanentInf

    Private myReport As New CNetworkFaxReport
    Private myNetworkFaxSetting As New CNetworkFaxSetting

#Region "property"

    Public Property Report() As CNetworkFaxReport
        Get
            Return myReport
        End Get
        Set(ByVal value As CNetworkFaxReport)
            myReport = value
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

#End Region

    ''' <summary>
    ''' The default parts built by the constructor are discarded and replaced by the copies.
    ''' </summary>
    Public Function Copy() As CNetworkFaxPermanentInf
        Dim objCpy As New CNetworkFaxPermanentInf()
        With objCpy
            .Report = Report.Copy()
            .NetworkFaxSetting = NetworkFaxSetting.Copy()
        End With
        Return objCpy
    End Function

    ''' <summary>
    ''' Returns False as soon as Report differs, so NetworkFaxSetting is compared only when the
    ''' reports match.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
        With objInfo

            If Not Report.Equals(objInfo.Report) Then
                Return False
            End If
            If Not NetworkFaxSetting.Equals(objInfo.NetworkFaxSetting) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
