' Groups the permanent network fax report and setting objects, both created at construction. Copy
' replaces each with its own copy and Equals compares them in order, so both methods expect
' neither property to be Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax

        Private myNetworkFaxReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting

        ''' <summary>
        ''' 4.4.1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        ''' <summary>
        ''' 4.4.2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Copies the report first and then the setting; either holding Nothing makes this throw
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax
            Dim objPermanentNetworkFax As New CPermanentNetworkFax()

            objPermanentNetworkFax.NetworkFaxReport = Me.NetworkFaxReport.Copy
            objPermanentNetworkFax.NetworkFaxSetting = Me.NetworkFaxSetting.Copy

            Return objPermanentNetworkFax
        End Function

        ''' <summary>
        ''' Returns False as soon as the reports differ, without comparing the settings; passing
        ''' Nothing throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If NetworkFaxReport.Equals(.NetworkFaxReport) = False Then Return False
                If NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
