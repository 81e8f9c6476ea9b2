' Pairs a network fax report setting with the network fax setting. It handles copy and comparison
' for the pair by calling each part's own Copy and Equals. Both parts exist from construction, and
' the two methods read them directly.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CNetworkFaxPermanentInf

#Region " Public Member Variables "

        Private myReport As CNetworkFaxReport
        Private myNetworkFaxSetting As CNetworkFaxSetting

#End Region

#Region "Public Members Functions"

        Public Sub New()
            Me.myReport = New CNetworkFaxReport
            Me.myNetworkFaxSetting = New CNetworkFaxSetting
        End Sub

        Public Function Copy() As CNetworkFaxPermanentInf
            Dim objCopy As New CNetworkFaxPermanentInf
            ' The report is copied first, then the fax setting. Neither copy depends on the other,
            ' so the order has no effect on the result.
            objCopy.Report = Me.Report.Copy
            objCopy.NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            With objInfo
                ' The report part is compared first, and when it differs the fax setting is never
                ' examined. A Nothing argument raises NullReferenceException here.
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "Public Property "

        Public Property Report() As CNetworkFaxReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                Me.myReport = value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                Me.myNetworkFaxSetting = value
            End Set
        End Property

#End Region

    End Class
End Namespace
