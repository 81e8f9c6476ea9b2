Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary> class contains all setting info for NetworkFax setting in device admin menu </summary>
    Public Class CNetworkFaxPermanentInf

        ''' <summary>
        ''' The report and setting objects are created with the instance, so Copy and Equals work on
        ''' a new object.
        ''' </summary>
        Private myReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting

        ''' <summary> Report setting info for NetworkFax </summary>
        Public Property Report() As CNetworkFaxReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                Me.myReport = value
            End Set
        End Property

        ''' <summary> Setting info for NetworkFax </summary>
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                Me.myNetworkFaxSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFaxPermanentInf
            Dim cls As New CNetworkFaxPermanentInf
            With cls
                ' Both members are copied through their own Copy. A member set to Nothing throws
                ' here.
                .Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            With objInfo
                ' The report is checked before the setting, and the first difference returns
                ' False. objInfo must not be Nothing.
                If (Not Me.Report.Equals(.Report)) Then
                    Return False
                ElseIf (Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
