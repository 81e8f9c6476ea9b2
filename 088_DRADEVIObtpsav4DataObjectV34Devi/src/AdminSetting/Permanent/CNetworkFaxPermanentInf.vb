' Holds the permanent network fax settings as two nested parameter objects, a report part and a
' setting part. Copy fills a new instance from each part's own Copy. Equals compares the report
' part first and the setting part second, and returns False at the first difference.
Namespace AdminSetting.Permanent
    Public Class CNetworkFaxPermanentInf
#Region "#Private Field Area"

        Private myReport As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting

#End Region

#Region "#Property Area"

        Public Property Report() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport)
                myReport = Value
            End Set
        End Property

        Public Property NetworkFaxSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property

#End Region


#Region "#Function Area"

        Public Function Copy() As CNetworkFaxPermanentInf
            Dim objTarget As New CNetworkFaxPermanentInf()
            With objTarget
                ' Copy is called without parentheses here, which Visual Basic accepts for a call
                ' with no arguments; it is the same call as Copy().
                .Report = Me.Report.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With

            Return objTarget
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and both parts on this side must be set, since each is used
        ''' without a check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            With objInfo

                If Not (Me.Report.Equals(.Report)) Then
                    Return False
                End If

                If Not (Me.NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
