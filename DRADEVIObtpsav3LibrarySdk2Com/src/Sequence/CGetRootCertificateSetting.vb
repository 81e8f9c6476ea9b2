' Opens a session without a lock through RunSession and asks the device once for its external
' certificate list. CCertificateMessage.ReadList then parses the reply into the device data, and
' 80 percent progress is reported afterwards.
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.BulkCertificate

Namespace Sequence

    ''' <summary>
    ''' Reads a device's certificates into TargetDevice.DeviceDataB02's ExternalCertificateInfoList
    ''' (login, AppReqGetExternalCertificateInfo, logout; the device is not locked).
    ''' </summary>
    Public Class CGetRootCertificateSetting
        Inherits CAbstractMfpAccessBG

        Public Sub New(ByVal worker As BackgroundWorker, ByVal logFolder As String)
            MyBase.New(worker, logFolder)
        End Sub

        Public Overrides Function Execute() As Boolean
            Return RunSession("GetRootCertificateSetting", False, AddressOf ReadCertificates)
        End Function

        Private Function ReadCertificates() As Boolean
            ' Sends one request with a fixed OffsetList range that starts at 1 with length 300; no
            ' further pages are requested, so entries beyond the 300th are not read.
            Dim reply As XmlDocument = Send("AppReqGetExternalCertificateInfo", String.Format( _
                "<AppReqGetExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>300</Length></OffsetRange></ObtainCondition>" & _
                "</AppReqGetExternalCertificateInfo>", m_AuthKey))
            ' A missing reply fails the step before the list is touched.
            If reply Is Nothing Then Return False
            CCertificateMessage.ReadList(reply, TargetDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList)
            ReportProgress(80)
            Return True
        End Function

    End Class

End Namespace
