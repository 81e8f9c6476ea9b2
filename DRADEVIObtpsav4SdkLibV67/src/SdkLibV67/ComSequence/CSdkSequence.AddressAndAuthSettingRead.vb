' Reads address-book entries, their attached photo and S/MIME data, and authentication settings
' from the target device, and writes the authentication settings back. Each method builds an XML
' request string holding m_AuthKey, sends it through m_Req.Request, stores the raw reply in
' m_Response, and on an acknowledged reply hands it to a CMessageUtility helper that fills objects
' under m_targetDevice. A rejected reply stores m_Fault, calls GetOpenApiError and returns False.
' List reads page through OffsetList ranges and stop early when a page is short. The photo and
' S/MIME reads walk collections that the list reads fill, so the list reads must run first.
#Region ""
Imports System.IO
Imports System.Security
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.SendRule
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Authentication.ExternalService
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.DeviceData
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.ParameterLdap
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.State
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Copy
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Fax
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Scan
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV67.SdkConst
Imports DRADEVIO.bt.psa.v4.SdkLibV67.XmlSerializer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.Registration
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.Checker
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Authentication.ParameterLdapType
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.ParameterAdType

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Address"

        ''' <summary>
        ''' Get Abbreviate Photo
        ''' </summary>
        Public Function GetAbbrPhoto() As Boolean

            ' A device without abbreviated-dial support counts as success, so a caller chaining
            ' several reads carries on instead of stopping.
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            If Not Me.isSupportPhotoData() Then
                Return True
            End If

            ' startNo and num are passed unchanged to m_Req.Request together with the XML. The
            ' list reads use 0 and 1000, and the permanent-setting reads pass 0 for num.
            Dim startNo As Integer = 0
            Dim num As Integer = 1000

            ' needData is passed as False on each photo request in this loop.
            Dim needData As Boolean = False

            Dim abbr As CAbbr

            ' The path is declared outside the Try blocks so the per-entry Finally can still see
            ' the file name built for the current entry.
            Dim attachFilePath As String = ""
            Try
                ' The loop visits AbbrCollection as it already stands, so it must be filled
                ' beforehand. An empty collection, or one where no entry reports a photo, returns
                ' True without sending any request.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i)

                    '非表示の場合リクエストを投げない
                    If Not abbr.SendConfiguration.AddressInfo.IsPhotoExist() Then
                        Continue For
                    End If

                    Try
                        ' The temporary attachment name joins the entry number with a value from
                        ' m_rnd. For example, AbbrNo 12 and random value 34567 give
                        ' m_DataFolder\abbrphototemp_12_34567.bin, which keeps names from separate
                        ' requests apart.
                        attachFilePath = String.Format(m_DataFolder & "\" & "abbrphototemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next())
                        ' Any leftover file at this path is removed before the request, so the
                        ' data read afterwards from attachFilePath can only come from this
                        ' request.
                        If File.Exists(attachFilePath) Then
                            File.Delete(attachFilePath)
                        End If

                        Dim req As String
                        ' AddressKind is fixed to Public. Only the entry number changes between
                        ' iterations.
                        req = String.Format("<AppReqGetPhotoData>" +
                                        "<OperatorInfo>" +
                                        "<AuthKey>{0}</AuthKey>" +
                                        "</OperatorInfo>" +
                                        "<AddressKind>Public</AddressKind>" +
                                        "<AddressNo>{1}</AddressNo>" +
                                        "</AppReqGetPhotoData>",
                                        Me.m_AuthKey, abbr.AbbrNo)

                        myLogger.XmlLog("GetAbbrPhoto_In", req)
                        ' The same attachFilePath is given to the request here and to SetAbbrPhoto
                        ' below, which reads the photo for this entry from it.
                        Dim res As String = m_Req.Request("AppReqGetPhotoData", startNo, num, req, attachFilePath, needData)
                        myLogger.XmlLog("GetAbbrPhoto_Out", res)

                        ' m_Response is overwritten on each iteration, so after the loop it holds
                        ' the reply for the last entry that was requested.
                        m_Response = res

                        myLogger.log(attachFilePath, "GetAbbrPhoto_AttachmentFile", "")

                        ' On acknowledgement the photo is set on the abbr object taken from the
                        ' collection, so the collection entry itself is updated.
                        If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                            Me.log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))

                            CMessageUtility.SetAbbrPhoto(res, m_MessageNamespace, attachFilePath, abbr)
                        Else
                            Me.log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                            ' The first rejected entry ends the whole method with False, and later
                            ' entries are not requested. Photos already set on earlier entries
                            ' stay in place.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            Me.GetOpenApiError()
                            Return False
                        End If
                    Catch ex As Exception
                    Finally
                        ' This Finally runs after success, after the early Return False, and after
                        ' an exception swallowed by the empty Catch above, so the temporary file
                        ' is removed in each case. A swallowed exception lets the loop continue
                        ' with the next entry.
                        If File.Exists(attachFilePath) Then
                            File.Delete(attachFilePath)
                        End If
                    End Try
                Next

                ' This point is reached once every entry has been visited without a rejected
                ' reply.
                Return True
            Catch ex As Exception
                ' Only exceptions outside the per-entry Try reach here, for example while reading
                ' the collection itself, and the method reports failure.
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' program key Get program key Smime
        ''' </summary>
        Public Function GetProgramKeySmime() As Boolean

            ' Abbreviated-dial support is checked as well as S/MIME-for-program-key support, and
            ' either one being absent returns True with no requests sent.
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            If Not Me.isSupportGetSmimeForProramKey() Then
                Return True
            End If

            Dim startNo As Integer = 0
            Dim num As Integer = 1000

            Dim needData As Boolean = False

            Dim abbr As CProgramKey

            Dim attachFilePath As String = ""
            Try
                ' The loop walks ProgramKeyCollection as it already stands, which GetProgramKey
                ' fills. Entries whose address info reports no S/MIME data are skipped.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(i)

                    '非表示の場合リクエストを投げない
                    If Not abbr.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        Continue For
                    End If

                    Try
                        ' The temporary name uses KeyNo instead of AbbrNo. For example, key 7 with
                        ' random value 812 gives progsmimetemp_7_812.bin under m_DataFolder.
                        attachFilePath = String.Format(m_DataFolder & "\" & "progsmimetemp_{0}_{1}.bin", abbr.KeyNo, m_rnd.Next())
                        If File.Exists(attachFilePath) Then
                            File.Delete(attachFilePath)
                        End If

                        Dim req As String
                        ' AddressType ProgramKey selects the program-key address. The entry is
                        ' identified by KeyNo.
                        req = String.Format("<AppReqGetSMime>" +
                                        "<OperatorInfo>" +
                                        "<AuthKey>{0}</AuthKey>" +
                                        "</OperatorInfo>" +
                                        "<AddressType>ProgramKey</AddressType>" +
                                        "<AddressNo>{1}</AddressNo>" +
                                        "</AppReqGetSMime>",
                                        Me.m_AuthKey, abbr.KeyNo)

                        myLogger.XmlLog("GetProgramKeySmime_In", req)
                        Dim res As String = m_Req.Request("AppReqGetSMime", startNo, num, req, attachFilePath, needData)
                        myLogger.XmlLog("GetProgramKeySmime_Out", res)

                        m_Response = res

                        myLogger.log(attachFilePath, "GetProgramKeySmime_AttachmentFile", "")

                        If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                            ' The log line carries the key number instead of a resource message,
                            ' so a failing key can be found in the log.
                            Me.log("GetProgramKeySmime", True, abbr.KeyNo)

                            ' SetProgramKeySmime reads the attachment written for this key and
                            ' stores the result on the collection entry.
                            CMessageUtility.SetProgramKeySmime(res, m_MessageNamespace, attachFilePath, abbr)
                        Else
                            Me.log("GetProgramKeySmime", False, abbr.KeyNo)
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            Me.GetOpenApiError()
                            ' A rejected key stops the loop with False. Keys read before it keep
                            ' their S/MIME data.
                            Return False
                        End If

                    Catch ex As Exception
                    Finally
                        ' The temporary file is deleted on every exit from the per-key Try,
                        ' including the early return and a swallowed exception.
                        If File.Exists(attachFilePath) Then
                            File.Delete(attachFilePath)
                        End If
                    End Try
                Next

                Return True

            Catch ex As Exception
                Return False
            Finally

            End Try

        End Function

#End Region

#Region "Address_ForEntryConfirm"
        ''' <summary>
        ''' Requests a single abbreviated-dial entry at offset 1 and merges the reply into the
        ''' existing AbbrCollection. Unlike GetGroupAbbr, the collection is not cleared first.
        ''' </summary>
        Public Function GetAbbrForEntryConfirm() As Boolean
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            Dim objectList As Integer
            Dim startNo As Integer = 0
            Dim num As Integer = 1000
            Dim req As String
            Dim res As String
            ' SearchKey, WellUse and the page length are constants, so the request always asks for
            ' one entry starting at offset 1.
            Dim sKey As String = "None"     ' Fixed value
            Dim wellUse As String = "false" ' Fixed value
            Dim objectRows As Integer = 1   ' Fixed value
            Try
                ' BackUp is requested as true, and Start is the literal 1 rather than a computed
                ' offset.
                req = String.Format(
                    "<AppReqGetAbbr>" +
                    "<OperatorInfo>" +
                    "<AuthKey>{0}</AuthKey>" +
                    "</OperatorInfo>" +
                    "<AbbrListCondition>" +
                    "<SearchKey>{1}</SearchKey>" +
                    "<WellUse>{2}</WellUse>" +
                    "<ObtainCondition>" +
                    "<Type>OffsetList</Type>" +
                    "<OffsetRange>" +
                    "<Start>{3}</Start>" +
                    "<Length>{4}</Length>" +
                    "</OffsetRange>" +
                    "</ObtainCondition>" +
                    "<BackUp>true</BackUp>" +
                    "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" +
                    "</AbbrListCondition>" +
                    "</AppReqGetAbbr>",
                      Me.m_AuthKey, sKey, wellUse, 1, objectRows)

                myLogger.XmlLog("GetAbbrForEntryConfirm_In", req)
                res = m_Req.Request("AppReqGetAbbr", startNo, num, req)
                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", res)

                m_Response = res
                If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                    ' SetAbbrList writes into the AbbrCollection the other abbreviated-dial reads
                    ' use, so whatever it sets there is visible to GetAbbrPhoto afterwards.
                    objectList = CMessageUtility.SetAbbrList(res, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Rebuilds GroupAbbrCollection with default entries, then pages through the Scan group and
        ''' then the Fax group, merging each page into the same collection.
        ''' </summary>
        Public Function GetGroupAbbr() As Boolean
            If Not Me.isSupportGroupAbbr() Then
                Return True
            End If
            Dim startNo As Integer = 0
            Dim num As Integer = 1000
            Dim req As String
            Dim res As String
            Dim i As Integer
            Dim objectList As Integer

            ' Each page asks for 20 entries. With at most five pages per group, offsets 1 to 100
            ' can be requested.
            Dim Obj_Row_Maximum As Integer = 20

            Try
                ' The old collection is dropped and replaced, so entries from an earlier call
                ' never survive into this one.
                Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New DataObjectV67.Device.Address.CGroupAbbrCollection
                Dim newGrouoAbbr As DataObjectV67.Device.Address.CGroupAbbr
                ' One default entry is created for each number from 1 to MaxValue. For example,
                ' MaxValue "3" yields entries numbered "1", "2" and "3" before any reply is
                ' merged. A MaxValue that is not an integer makes Integer.Parse throw, and the
                ' outer Catch returns False.
                For i = 1 To Integer.Parse(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    newGrouoAbbr = New DataObjectV67.Device.Address.CGroupAbbr

                    newGrouoAbbr.SetDefault(True)
                    newGrouoAbbr.GroupAbbrNo = i.ToString
                    Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(newGrouoAbbr.Copy)
                Next

                Dim j As Integer
                ' Page j starts at (j - 1) * 20 + 1. j = 1 gives Start 1, j = 2 gives 21, and so
                ' on up to j = 5, which gives 81.
                For j = 1 To 5
                    req = String.Format(
                            "<AppReqGetGroupAbbr>" +
                            "<OperatorInfo>" +
                            "<AuthKey>{0}</AuthKey>" +
                            "</OperatorInfo>" +
                            "<GroupAbbrListCondition>" +
                             "<SendGroup>{1}</SendGroup>" +
                            "<SearchKey>None</SearchKey>" +
                            "<WellUse>Off</WellUse>" +
                            "<ObtainCondition>" +
                            "<Type>OffsetList</Type>" +
                            "<OffsetRange>" +
                            "<Start>{2}</Start>" +
                            "<Length>{3}</Length>" +
                            "</OffsetRange>" +
                            "</ObtainCondition>" +
                            "</GroupAbbrListCondition>" +
                            "</AppReqGetGroupAbbr>",
                        Me.m_AuthKey, "Scan", (j - 1) * Obj_Row_Maximum + 1, Obj_Row_Maximum)

                    myLogger.XmlLog("GetGroupAbbr_Scan_In", req)
                    res = m_Req.Request("AppReqGetGroupAbbr", startNo, num, req)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", res)

                    m_Response = res
                    If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                        objectList = CMessageUtility.SetGroupAbbrList(res, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' A page with fewer than 20 entries is taken as the last one. A page of
                        ' exactly 20 leads to the next page being requested, up to the fifth.
                        If (objectList < Obj_Row_Maximum) Then
                            Exit For
                        End If
                    Else
                        ' A rejected Scan page returns False before any Fax page is requested.
                        ' Scan entries already merged stay in the collection.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If
                Next

                ' The Fax group uses the same paging and merges into the same collection after the
                ' Scan entries.
                For j = 1 To 5
                    req = String.Format(
                            "<AppReqGetGroupAbbr>" +
                            "<OperatorInfo>" +
                            "<AuthKey>{0}</AuthKey>" +
                            "</OperatorInfo>" +
                            "<GroupAbbrListCondition>" +
                             "<SendGroup>{1}</SendGroup>" +
                            "<SearchKey>None</SearchKey>" +
                            "<WellUse>Off</WellUse>" +
                            "<ObtainCondition>" +
                            "<Type>OffsetList</Type>" +
                            "<OffsetRange>" +
                            "<Start>{2}</Start>" +
                            "<Length>{3}</Length>" +
                            "</OffsetRange>" +
                            "</ObtainCondition>" +
                            "</GroupAbbrListCondition>" +
                            "</AppReqGetGroupAbbr>",
                        Me.m_AuthKey, "Fax", (j - 1) * Obj_Row_Maximum + 1, Obj_Row_Maximum)

                    myLogger.XmlLog("GetGroupAbbr_Fax_In", req)
                    res = m_Req.Request("AppReqGetGroupAbbr", startNo, num, req)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", res)

                    m_Response = res
                    If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                        objectList = CMessageUtility.SetGroupAbbrList(res, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' As in the Scan loop, a short page ends the Fax paging.
                        If (objectList < Obj_Row_Maximum) Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests only the first Scan group entry, with no paging and no reset of
        ''' GroupAbbrCollection beforehand.
        ''' </summary>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean

            If Not Me.isSupportGroupAbbr() Then
                Return True
            End If

            Dim startNo As Integer = 0
            Dim num As Integer = 1000
            Dim req As String
            Dim res As String
            Dim objectList As Integer

            ' A page length of 1 with Start 1 asks the device for just the first group entry.
            Dim Obj_Row_Maximum As Integer = 1

            Try
                req = String.Format(
                        "<AppReqGetGroupAbbr>" +
                        "<OperatorInfo>" +
                        "<AuthKey>{0}</AuthKey>" +
                        "</OperatorInfo>" +
                        "<GroupAbbrListCondition>" +
                         "<SendGroup>{1}</SendGroup>" +
                        "<SearchKey>None</SearchKey>" +
                        "<WellUse>Off</WellUse>" +
                        "<ObtainCondition>" +
                        "<Type>OffsetList</Type>" +
                        "<OffsetRange>" +
                        "<Start>{2}</Start>" +
                        "<Length>{3}</Length>" +
                        "</OffsetRange>" +
                        "</ObtainCondition>" +
                        "</GroupAbbrListCondition>" +
                        "</AppReqGetGroupAbbr>",
                        Me.m_AuthKey, "Scan", 1, Obj_Row_Maximum)

                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", req)
                res = m_Req.Request("AppReqGetGroupAbbr", startNo, num, req)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", res)

                m_Response = res
                If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                    ' The single reply is merged into the existing GroupAbbrCollection with the
                    ' same helper that GetGroupAbbr uses.
                    objectList = CMessageUtility.SetGroupAbbrList(res, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region
#Region "ProgramKey"
        ''' <summary>
        ''' Rebuilds ProgramKeyCollection with default keys, then reads up to four pages of the Send
        ''' group into it.
        ''' </summary>
        Public Function GetProgramKey() As Boolean
            If Not Me.isSupportProgramKey() Then
                Return True
            End If
            Dim startNo As Integer = 0
            Dim num As Integer = 1000
            Dim req As String
            Dim res As String
            Dim objectList As Integer
            Dim i As Integer

            ' Pages of 100 over at most four passes cover offsets 1 to 400.
            Dim Obj_Row_Maximum As Integer = 100
            Dim keyMax As Integer

            Try
                ' The collection is replaced rather than cleared, so keys from a previous call are
                ' discarded.
                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New DataObjectV67.Device.Address.CProgramKeyCollection
                Dim newProgramKey As DataObjectV67.Device.Address.CProgramKey
                Try
                    ' Unlike GetGroupAbbr, a MaxValue that cannot be parsed does not fail the
                    ' call. keyMax becomes 0, no default keys are added, and the device pages are
                    ' still requested.
                    keyMax = Integer.Parse(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    keyMax = 0
                End Try
                ' Keys are numbered from 1 to keyMax as strings. For example, keyMax 2 gives keys
                ' "1" and "2".
                For i = 1 To keyMax
                    newProgramKey = New DataObjectV67.Device.Address.CProgramKey

                    newProgramKey.SetDefault(True)
                    newProgramKey.KeyNo = i.ToString
                    Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(newProgramKey.Copy)
                Next

                ' リクエストが失敗した場合でも再試行しない限りは少なくとも1回は実行する
                ' そのため、処理は do-while で行っている
                Dim j As Integer = 1

                Do
                    ' Page j starts at (j - 1) * 100 + 1: 1, 101, 201 and then 301. SendGroup is
                    ' fixed to Send here, while the entry-confirm read uses Scan.
                    req = String.Format(
                    "<AppReqGetProgramKey>" +
                    "<RequestItem>ProgramKey</RequestItem>" +
                    "<OperatorInfo>" +
                    "<AuthKey>{0}</AuthKey>" +
                    "</OperatorInfo>" +
                    "<ProgramKeyListCondition>" +
                    "<ObtainCondition>" +
                    "<Type>OffsetList</Type>" +
                    "<OffsetRange>" +
                    "<Start>{1}</Start>" +
                    "<Length>{2}</Length>" +
                    "</OffsetRange>" +
                    "</ObtainCondition>" +
                    "<SendGroup>{3}</SendGroup>" +
                    "<BackUp>true</BackUp>" +
                    "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" +
                    "</ProgramKeyListCondition>" +
                    "</AppReqGetProgramKey>",
                      Me.m_AuthKey, (j - 1) * Obj_Row_Maximum + 1, Obj_Row_Maximum, "Send")

                    myLogger.XmlLog("GetProgramKey_Send_In", req)
                    res = m_Req.Request("AppReqGetProgramKey", startNo, num, req)
                    myLogger.XmlLog("GetProgramKey_Send_Out", res)

                    Me.m_Response = res
                    If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                        ' The merge is given the compact-XPS flag and the HDD-installed flag from
                        ' DeviceDetailInfo, so those settings must already be loaded. A Nothing
                        ' anywhere along that path throws, and the outer Catch returns False.
                        objectList = CMessageUtility.SetProgramKeyList(res, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection,
                            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps,
                            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                        ' A page shorter than 100 is taken as the end of the list and leaves the
                        ' loop.
                        If (objectList < Obj_Row_Maximum) Then
                            Exit Do
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If
                    ' The counter is advanced after a full page, and the loop test stops the
                    ' paging after the fourth request.
                    j = j + 1
                Loop While j <= 4

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "ProgramKey_ForEntryConfirm"

        ''' <summary>
        ''' Requests one program key of the Scan group at offset 1 and merges it into the existing
        ''' ProgramKeyCollection without resetting it.
        ''' </summary>
        Public Function GetProgramKeyForEntryConfirm() As Boolean

            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            Dim objectList As Integer
            Dim startNo As Integer = 0
            Dim num As Integer = 1000
            Dim req As String
            Dim res As String
            Dim objectRows As Integer = 1   ' Fixed value

            Try
                ' Start is 1 and Length is objectRows, which is 1. SendGroup is fixed to Scan,
                ' unlike the Send group read in GetProgramKey.
                req = String.Format(
                        "<AppReqGetProgramKey>" +
                        "<RequestItem>ProgramKey</RequestItem>" +
                        "<OperatorInfo>" +
                        "<AuthKey>{0}</AuthKey>" +
                        "</OperatorInfo>" +
                        "<ProgramKeyListCondition>" +
                        "<ObtainCondition>" +
                        "<Type>OffsetList</Type>" +
                        "<OffsetRange>" +
                        "<Start>{1}</Start>" +
                        "<Length>{2}</Length>" +
                        "</OffsetRange>" +
                        "</ObtainCondition>" +
                        "<SendGroup>Scan</SendGroup>" +
                        "<BackUp>true</BackUp>" +
                        "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" +
                        "</ProgramKeyListCondition>" +
                        "</AppReqGetProgramKey>",
                      Me.m_AuthKey, 1, objectRows)

                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", req)
                res = m_Req.Request("AppReqGetProgramKey", startNo, num, req)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", res)

                Me.m_Response = res
                If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                    ' The same extension and HDD flags as in GetProgramKey are passed, so
                    ' DeviceDetailInfo must be populated before this call too.
                    objectList = CMessageUtility.SetProgramKeyList(res, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "UserAuth"

        ''' <summary>
        ''' Reads the permanent Authentication setting and stores it in
        ''' DeviceDataB02.Authentication.AuthSetting.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Authentication() As Boolean

            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting>" +
                                    "<OperatorInfo>" +
                                    "<AuthKey>{0}</AuthKey>" +
                                    "</OperatorInfo>" +
                                    "<RequestItem>Authentication</RequestItem>" +
                                    "</AppReqGetDevicePermanentSetting>",
                                    Me.m_AuthKey)
            Dim startNo As Integer = 0
            ' num is 0 for permanent-setting requests, while the list reads pass 1000.
            Dim num As Integer = 0
            Dim ret As Boolean

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", req)
                Dim res As String = m_Req.Request("AppReqGetDevicePermanentSetting", startNo, num, req)
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", res)

                m_Response = res

                If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                    Me.log("GetAuthPermanentSetting", True)

                    ' An acknowledged reply can still fail here. If SetAuthentication returns
                    ' False, the method returns False even though success was already logged.
                    ret = CMessageUtility.SetAuthentication(res, m_MessageNamespace,
                                                            m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    If Not ret Then
                        Return False
                    End If
                Else
                    ' On rejection the fault is captured and GetOpenApiError runs before the
                    ' failure is logged.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetAuthPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the authentication settings back to the device. The message is built from
        ''' m_targetDevice.DeviceData, not from the DeviceDataB02 object that the reads fill.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean

            Dim startNo As Integer = 0
            Dim num As Integer = 0

            Try
                ' The IP-filter permission is passed to the message builder, so the device detail
                ' info must be loaded before this is called.
                Dim isAllowIPFilterSetting As Boolean = m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                ' GetAuthSettingMessage turns the AuthSetting object into an XML fragment, which
                ' is inserted verbatim as placeholder {2} below.
                Dim setMessage As String = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, Me.m_MessageNamespace, isAllowIPFilterSetting)

                ' The request carries m_LockKey next to the auth key. The lock key is sent as the
                ' field holds it at this point.
                Dim req As String = String.Format("<AppReqSetDevicePermanentSetting>" +
                                                    "<OperatorInfo>" +
                                                    "<AuthKey>{0}</AuthKey>" +
                                                    "</OperatorInfo>" +
                                                    "<LockKey>{1}</LockKey>" +
                                                    "<RequestItem>Authentication</RequestItem>" +
                                                    "{2}" +
                                                    "</AppReqSetDevicePermanentSetting>",
                                            Me.m_AuthKey, Me.m_LockKey, setMessage)

                With Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

                    ' When the generated message contains an empty ReusableTimeV2 element found
                    ' past position 1, delTag removes the ActiveDirectoryTicket element from the
                    ' request before it is sent.
                    If setMessage.IndexOf("<ReusableTimeV2 />") > 1 Then
                        req = Me.delTag(req, "<ActiveDirectoryTicket>")
                    End If

                End With

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", req)
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", startNo, num, req)

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", res)
                m_Response = res
                ' An acknowledged write only logs success. No local object is changed from the
                ' reply.
                If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                    Me.log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetAuthPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "UserAuth_AuthDevice"

        ''' <summary>
        ''' Device Authentication Get Auth Device
        ''' </summary>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean
            ' The request text is built before the early return below, so it is also built when no
            ' request is sent.
            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting>" +
                                     "<OperatorInfo>" +
                                     "<AuthKey>{0}</AuthKey>" +
                                     "</OperatorInfo>" +
                                     "<RequestItem>AuthDevice</RequestItem>" +
                                     "</AppReqGetDevicePermanentSetting>",
                                     Me.m_AuthKey)
            Dim cardType As String = ""
            Dim startNo As Integer = 0
            Dim num As Integer = 0

            ' With no simple authentication mode configured, the method returns True without
            ' contacting the device.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.NONE Then
                Return True
            End If

            ' cardType stays an empty string unless the device supports authentication cards, and
            ' that value is passed on to SetAuthDevice.
            If Me.isSupportAuthDeviceCard Then
                cardType = getCardType()
            End If

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", req)
                Dim res As String = m_Req.Request("AppReqGetDevicePermanentSetting", startNo, num, req)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", res)

                m_Response = res

                If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                    Me.log("GetAuthDeviceSetting", True)

                    ' The reply is stored in PermanentSetting.AuthDeviceSetting. A False result
                    ' from SetAuthDevice makes the method return False.
                    If Not CMessageUtility.SetAuthDevice(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, cardType) Then
                        Return False
                    End If
                Else
                    ' A rejected reply records the fault and calls GetOpenApiError, then logs the
                    ' failure.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetAuthDeviceSetting", False)
                    Return True
                End If
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

    End Class
End Namespace
#End Region
