Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>Network Fax Permanent</summary>
    Public Class CNetworkFaxPermanentInf
        ''' <summary>Report</summary>
        Private myReport As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        ''' <summary>Network Fax Setting</summary>
        Private myNetworkFaxSetting As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting

        ''' <summary>
        '''Set/get Report
        ''' </summary>
        ''' <value>Report</value>
        ''' <returns>Report</returns>
        Public Property Report() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport)
                ' Keeps the given report object rather than a copy. Nothing here later makes Copy
                ' and Equals throw.
                Me.myReport = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Network Fax Setting
        ''' </summary>
        ''' <value>Network Fax Setting</value>
        ''' <returns>Network Fax Setting</returns>
        Public Property NetworkFaxSetting() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting)
                Me.myNetworkFaxSetting = value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As CNetworkFaxPermanentInf
            Dim tmpCNetworkFaxPermanentInf As New CNetworkFaxPermanentInf
            With tmpCNetworkFaxPermanentInf
                ' Both nested settings go through their own Copy, so neither is shared by
                ' reference with the result.
                .Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return tmpCNetworkFaxPermanentInf
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            ' objInfo must not be Nothing. Each part is judged by its own Equals, and the report
            ' is checked first.
            With objInfo
                If Me.Report.Equals(.Report) = False Then Return False
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
            End With
            ' Reached only when both report and setting matched.
            Return True

        End Function
    End Class
End Namespace
