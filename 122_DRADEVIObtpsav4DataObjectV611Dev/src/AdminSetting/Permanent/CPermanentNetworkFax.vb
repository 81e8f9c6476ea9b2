' Groups a network fax report block and a network fax setting block. Copy and Equals pass straight
' through to the matching Copy and Equals of those two objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax

#Region "Fields"
        ''' <summary>
        ''' Both members are created with the instance, so Copy and Equals can call them directly on
        ''' a new object.
        ''' </summary>
        Private myNetworkFaxReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting
#End Region

#Region "Properties"
        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(value As CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Copy property values of instance
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax
            ' The default members built by the constructor are replaced by the copies below.
            Dim result As New CPermanentNetworkFax

            With result
                ' Each block is duplicated by its own Copy, so how independent the result is
                ' depends on those two methods.
                .NetworkFaxReport = Me.NetworkFaxReport.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With

            Return result
        End Function

        ''' <summary>
        ''' Check equality two instance of CPermanentNetworkFax
        ''' </summary>
        ''' <param name="objInfo">Instance to be compared</param>
        ''' <returns>True if two instances contains same information,
        ''' False otherwise.</returns>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' objInfo must not be Nothing. The report block is checked first, and the setting
            ' block is compared only if the reports match.
            With objInfo
                ' NetworkFaxReport
                If Not (Me.NetworkFaxReport.Equals(.NetworkFaxReport)) Then
                    Return False
                End If

                ' NetworkFaxSetting
                If Not (Me.NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then
                    Return False
                End If
            End With

            ' Returned only when both nested comparisons succeeded.
            Return True

        End Function
    End Class
End Namespace
