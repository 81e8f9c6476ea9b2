' Groups the permanent network-fax report and setting objects, each created by its field
' initializer. Copy builds a new instance holding copies of both groups, and Equals returns True
' only when both groups match by their own Equals. No XmlType attribute is applied, so the
' serialized type name is the class name.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' NetWorkFax_情報
    ''' </summary>
    Public Class CPermanentNetworkFax

        Private myNetworkFaxReport As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        Public Property NetworkFaxReport() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        Private myNetworkFaxSetting As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        Public Property NetworkFaxSetting() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Both groups must be non-Nothing, because Copy calls into each one.
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax
            Dim objCopy As New CPermanentNetworkFax
            objCopy.NetworkFaxReport = Me.NetworkFaxReport.Copy
            objCopy.NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            Return objCopy
        End Function

        ''' <summary>
        ''' The report is checked before the setting, and the first mismatch returns False. The
        ''' objInfo argument must not be Nothing.
        ''' </summary>
        Public Function Equals(objInfo As CPermanentNetworkFax) As Boolean
            Dim objTarget As CPermanentNetworkFax = objInfo
            If Not Me.NetworkFaxReport.Equals(objTarget.NetworkFaxReport) Then
                Return False
            End If
            If Not Me.NetworkFaxSetting.Equals(objTarget.NetworkFaxSetting) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function


    End Class

End Namespace
