' Writes each edited entry of the device's external certificate list, then reads the list back
' from the device. Execute runs WriteCertificates inside RunSession with the device locked, so
' login, lock, the audit-log check, unlock, logout and the completion event all wrap it. Each
' entry's EditFlag picks a set request, a delete request by CertId, or nothing.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo
Imports EEditFlag = DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag

Namespace BulkCertificate

    ''' <summary>
    ''' Writes the certificate edits of TargetDevice.DeviceData's ExternalCertificateInfoList to
    ''' the locked device: an added one is set, a changed one set again under its CertId, a deleted
    ''' one deleted by its CertId; the others are left. The list is then read back from the device.
    ''' </summary>
    Public Class CWriteRootCertificateSetting
        Inherits CAbstractMfpAccessBG

        Public Sub New(ByVal worker As BackgroundWorker, ByVal logFolder As String)
            MyBase.New(worker, logFolder)
        End Sub

        Public Overrides Function Execute() As Boolean
            ' True takes the device lock, so RunAccess checks the audit log first; a Full log, or
            ' NearFull with AbortWithAuditLogNearFull, skips every write.
            Return RunSession("WriteRootCertificateSetting", True, AddressOf WriteCertificates)
        End Function

        Private Function WriteCertificates() As Boolean
            Dim list = TargetDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList
            For i As Integer = 0 To list.Count - 1
                Dim info As CExternalCertificateInfo = list(i)
                Dim sent As XmlDocument
                Select Case info.EditFlag
                    Case EEditFlag.Append, EEditFlag.CheckAppend, EEditFlag.CERT_AUTOADD, _
                         EEditFlag.Modify, EEditFlag.Update, EEditFlag.CheckUpdate, EEditFlag.Edited
                        sent = Send("AppReqSetExternalCertificateInfo", String.Format( _
                            "<AppReqSetExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetExternalCertificateInfo>", _
                            m_AuthKey, m_LockKey, CCertificateMessage.MakeEntry(info)))
                    Case EEditFlag.Delete, EEditFlag.CheckDelete, EEditFlag.CERT_AUTODELETE, EEditFlag.Deleted
                        sent = Send("AppReqDeleteExternalCertificateInfo", String.Format( _
                            "<AppReqDeleteExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><CertId>{2}</CertId></AppReqDeleteExternalCertificateInfo>", _
                            m_AuthKey, m_LockKey, Escape(info.CertId)))
                    Case Else
                        ' Unedited entries send nothing and report no progress.
                        Continue For
                End Select
                ' The first fault or failed connection ends the write; earlier entries stay
                ' written, and RunAccess still unlocks and logs out.
                If sent Is Nothing Then Return False
                ' Progress goes from 20 to 80 by list position: with 4 entries, the second reports
                ' 20 + CInt(60 * 2 / 4) = 50.
                ReportProgress(20 + CInt(60 * (i + 1) / list.Count))
            Next
            ' This runs while the lock is still held, because the unlock follows the steps.
            Dim reply As XmlDocument = Send("AppReqGetExternalCertificateInfo", String.Format( _
                "<AppReqGetExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetExternalCertificateInfo>", m_AuthKey))
            If reply Is Nothing Then Return False
            ' The reply is read into the same list that was just written.
            CCertificateMessage.ReadList(reply, list)
            Return True
        End Function

    End Class

End Namespace
