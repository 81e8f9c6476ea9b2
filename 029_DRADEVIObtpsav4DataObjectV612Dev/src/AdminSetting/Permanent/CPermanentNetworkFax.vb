' Pairs the permanent network-fax report and setting objects, both created with the instance. Copy
' calls each object's Copy, and Equals compares the two in order, returning False at the first
' mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent


    ''' <summary>
    ''' Like CPermanentImageAdjust, this class has no XmlType attribute, so XmlSerializer uses the
    ''' class name as its type name.
    ''' </summary>
    Public Class CPermanentNetworkFax

        Private myNetworkFaxReport As New CNetworkFaxReport
        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        Private myNetworkFaxSetting As New CNetworkFaxSetting
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        Public Function Copy() As CPermanentNetworkFax
            Dim retCopy As New CPermanentNetworkFax
            With retCopy
                .NetworkFaxReport = NetworkFaxReport.Copy
                .NetworkFaxSetting = NetworkFaxSetting.Copy
            End With
            Return retCopy
        End Function
        ''' <summary>
        ''' A typed overload, not an override of Object.Equals, so only calls whose argument is
        ''' typed CPermanentNetworkFax reach it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If Not NetworkFaxReport.Equals(.NetworkFaxReport) Then Return False
                If Not NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False

            End With
            Return True
        End Function
    End Class
End Namespace
