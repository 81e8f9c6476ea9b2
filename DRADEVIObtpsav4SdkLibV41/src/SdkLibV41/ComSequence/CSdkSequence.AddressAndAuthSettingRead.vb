' Reads address-book and authentication data from a device through XML request and reply messages,
' and writes the authentication permanent settings back. Most methods follow one pattern: return
' True early when the device lacks the feature, build a request carrying m_AuthKey, log it, send
' it through m_Req.Request, and keep the reply in m_Response. On an ACK, CMessageUtility parses
' the reply into m_targetDevice.DeviceDataB02; on a refusal the fault goes to m_Fault,
' GetOpenApiError is called and False is returned. Exceptions become False. The reads fill
' DeviceDataB02, while the single write serialises DeviceData and also needs m_LockKey.
Option Strict On
Option Explicit On
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.Utility



Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "Variable"

#End Region

#Region "Function"


        ''' <summary>
        ''' Downloads the photo for each abbreviation in DeviceDataB02 whose IsPhotoExist is set,
        ''' one request per entry. Entries without a photo are skipped, so the collection must
        ''' already be loaded. A device refusal stops the loop and returns False.
        ''' </summary>
        Public Function GetAbbrPhoto() As Boolean

            ' A device without the feature returns True, the same result as a completed run.
            If Not Me.isSupportAbbr Then
                Return True
            End If

            If Not Me.isSupportPhotoData Then
                Return True
            End If
            Const wCount As Integer = 0
            Const wLimit As Integer = 1000
            Const wOut As Boolean = False

            Dim wAbbr As CAbbr
            Dim wFileName As String = ""


            Try

                For wIndex As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    wAbbr = Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(wIndex)
                    If wAbbr.SendConfiguration.AddressInfo.IsPhotoExist = False Then
                        Continue For
                    End If
                    ' An exception for one entry is logged here and the loop goes on to the next
                    ' entry; only a device refusal ends the loop early.
                    Try

                        ' The temporary name combines the entry number with m_rnd.Next; for
                        ' example, entry "005" and random value 42 give abbrphototemp_005_42.bin
                        ' in m_DataFolder. Any existing file with that name is deleted before the
                        ' request.
                        wFileName = String.Format(Me.m_DataFolder & "\abbrphototemp_{0}_{1}.bin", wAbbr.AbbrNo, Me.m_rnd.Next)
                        If System.IO.File.Exists(wFileName) Then
                            System.IO.File.Delete(wFileName)
                        End If


                        Dim wStrIn As String = String.Format("<AppReqGetPhotoData>" & _
                                                                     "<OperatorInfo>" & _
                                                                        "<AuthKey>{0}</AuthKey>" & _
                                                                     "</OperatorInfo>" & _
                                                                     "<AddressKind>Public</AddressKind>" & _
                                                                     "<AddressNo>{1}</AddressNo>" & _
                                                                  "</AppReqGetPhotoData>",
                                                                  Me.m_AuthKey,
                                                                  wAbbr.AbbrNo)
                        Me.myLogger.XmlLog("GetAbbrPhoto_In", wStrIn)
                        ' wFileName is passed to the request and afterwards logged as the
                        ' attachment file and handed to SetAbbrPhoto.
                        Dim wStrOut As String = Me.m_Req.Request("AppReqGetPhotoData", wCount, wLimit, wStrIn, wFileName, wOut)
                        Me.myLogger.XmlLog("GetAbbrPhoto_Out", wStrOut)
                        ' Overwritten for each entry, so after the loop m_Response holds the last
                        ' request's reply.
                        Me.m_Response = wStrOut


                        Me.myLogger.log(wFileName, "GetAbbrPhoto_AttachmentFile", "")

                        ' IsAck decides between parsing the reply and recording the fault; in both
                        ' cases the raw reply stays in m_Response.
                        If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                            Me.log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))

                            ' SetAbbrPhoto runs before Finally deletes the temporary file, so it
                            ' must take what it needs from the file before it returns.
                            CMessageUtility.SetAbbrPhoto(wStrOut, Me.m_MessageNamespace, wFileName, wAbbr)
                        Else
                            Me.log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))

                            Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                            ' Returning from inside Try still runs Finally, so the temporary file
                            ' is also removed on this path.
                            Return False
                        End If

                    Catch wEx As Exception
                        Me.log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                    Finally
                        ' Runs on success, refusal and exception alike.
                        If System.IO.File.Exists(wFileName) Then
                            System.IO.File.Delete(wFileName)
                        End If
                    End Try
                Next
                Return True
            Catch ex As Exception
                ' Reached only for exceptions outside the per-entry Try, for example a Nothing
                ' along the DeviceDataB02 address chain.
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Downloads S/MIME data, in the same way as GetAbbrPhoto, for program keys whose
        ''' IsSmimeExist is set. It requests with AddressType ProgramKey and parses with
        ''' SetProgramKeySmime. It returns True at once when either the address feature or S/MIME
        ''' reading for program keys is unsupported.
        ''' </summary>
        Public Function GetProgramKeySmime() As Boolean

            If Not Me.isSupportAbbr Then
                Return True
            End If
            If Not Me.isSupportGetSmimeForProramKey Then
                Return True
            End If

            Const wCount As Integer = 0
            Const wLimit As Integer = 1000
            Const wOut As Boolean = False

            Dim wKey As CProgramKey
            Dim wFileName As String = ""

            Try
                For wIndex As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    wKey = Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(wIndex)
                    If wKey.SendConfiguration.AddressInfo.IsSmimeExist = False Then
                        Continue For
                    End If
                    Try

                        ' The temporary name uses the key number plus a random number, giving for
                        ' example progsmimetemp_012_<random>.bin for key "012".
                        wFileName = String.Format(Me.m_DataFolder & "\progsmimetemp_{0}_{1}.bin", wKey.KeyNo, Me.m_rnd.Next)
                        If System.IO.File.Exists(wFileName) Then
                            System.IO.File.Delete(wFileName)
                        End If

                        Dim wStrIn As String
                        wStrIn = String.Format("<AppReqGetSMime>" & _
                                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                    "<AddressType>ProgramKey</AddressType>" & _
                                                    "<AddressNo>{1}</AddressNo>" & _
                                               "</AppReqGetSMime>", Me.m_AuthKey, wKey.KeyNo)
                        Me.myLogger.XmlLog("GetProgramKeySmime_In", wStrIn)
                        Dim wStrOut As String = Me.m_Req.Request("AppReqGetSMime", wCount, wLimit, wStrIn, wFileName, wOut)
                        Me.myLogger.XmlLog("GetProgramKeySmime_Out", wStrOut)
                        Me.m_Response = wStrOut

                        Me.myLogger.log(wFileName, "GetProgramKeySmime_AttachmentFile", "")

                        If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                            Me.log("GetProgramKeySmime", True, wKey.KeyNo)

                            ' Parsing happens before Finally deletes the temporary file.
                            CMessageUtility.SetProgramKeySmime(wStrOut, Me.m_MessageNamespace, wFileName, wKey)
                        Else
                            Me.log("GetProgramKeySmime", False, wKey.KeyNo)

                            Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                            Return False
                        End If

                    Catch wEx As Exception
                        ' A failed entry is logged by its key number and the loop continues with
                        ' the next key.
                        Me.log("GetProgramKeySmime", False, wKey.KeyNo)
                    Finally
                        If System.IO.File.Exists(wFileName) Then
                            System.IO.File.Delete(wFileName)
                        End If
                    End Try
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally

            End Try
        End Function


        ''' <summary>
        ''' Fetches at most one abbreviation (Start 1, Length 1, SearchKey None, WellUse false,
        ''' BackUp true) and merges it into DeviceDataB02's AbbrCollection. Returns True when
        ''' abbreviations are unsupported.
        ''' </summary>
        Public Function GetAbbrForEntryConfirm() As Boolean
            If Not Me.isSupportAbbr Then
                Return True
            End If

            Dim wSearchKey As String = "None"
            Dim wWellUse As String = "false"
            Dim wCount As Integer = 0
            Dim wLimit As Integer = 1000
            Dim wOut As Boolean = False
            Dim wLength As Integer = 1

            Try

                Dim wStrIn As String
                wStrIn = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                        "<AbbrListCondition>" & _
                                                            "<SearchKey>{1}</SearchKey>" & _
                                                            "<WellUse>{2}</WellUse>" & _
                                                            "<ObtainCondition>" & _
                                                                "<Type>OffsetList</Type>" & _
                                                                "<OffsetRange>" & _
                                                                    "<Start>{3}</Start>" & _
                                                                    "<Length>{4}</Length>" & _
                                                                "</OffsetRange>" & _
                                                            "</ObtainCondition>" & _
                                                            "<BackUp>true</BackUp>" & _
                                                            "<BackUpPassword>PASSWORD</BackUpPassword>" & _
                                                        "</AbbrListCondition>" & _
                                                        "</AppReqGetAbbr>",
                                                    m_AuthKey, wSearchKey, wWellUse, 1, wLength)
                Me.myLogger.XmlLog("GetAbbrForEntryConfirm_In", wStrIn)
                Dim wStrOut As String = Me.m_Req.Request("AppReqGetAbbr", wCount, wLimit, wStrIn)
                Me.myLogger.XmlLog("GetAbbrForEntryConfirm_Out", wStrOut)
                Me.m_Response = wStrOut

                If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                    ' The count SetAbbrList returns is not used, so an ACK with no entries still
                    ' returns True.
                    Dim wResult As Integer = CMessageUtility.SetAbbrList(wStrOut, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally

            End Try
        End Function

#Region "     GroupAbbr  "

        ''' <summary>
        ''' Rebuilds GroupAbbrCollection with MaxValue default entries. It then reads the Scan
        ''' groups and then the Fax groups in pages of 20, merging both into the same collection.
        ''' </summary>
        Public Function GetGroupAbbr() As Boolean

            If Not Me.isSupportGroupAbbr Then
                Return True
            End If

            Const wCount As Integer = 0
            Const wLimit As Integer = 1000
            Dim wLength As Integer = 20

            Try


                ' The old collection is discarded before MaxValue is parsed. If Int32.Parse throws
                ' on a missing or non-numeric MaxValue, the outer Catch returns False and the
                ' collection is left empty.
                Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New CGroupAbbrCollection
                For wIndex As Integer = 1 To Int32.Parse(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    Dim wGroup As New CGroupAbbr
                    wGroup.SetDefault(True)
                    ' Group numbers are not padded here, so slot 7 gets "7".
                    wGroup.GroupAbbrNo = wIndex.ToString
                    Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(wGroup.Copy)
                Next

                '  Send
                For wLoop As Integer = 1 To 5
                    ' Each pass asks for Start = (wLoop - 1) * 20 + 1, that is 1, 21, 41, 61, 81,
                    ' so at most 100 Scan groups are read. For example, 100 groups take five full
                    ' pages, and 45 groups stop on the third page, which returns 5.
                    Dim wStrIn As String
                    wStrIn = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                        "<GroupAbbrListCondition>" & _
                                                        "<SendGroup>{1}</SendGroup>" & _
                                                            "<ObtainCondition>" & _
                                                                "<Type>OffsetList</Type>" & _
                                                                "<OffsetRange>" & _
                                                                    "<Start>{2}</Start>" & _
                                                                    "<Length>{3}</Length>" & _
                                                                "</OffsetRange>" & _
                                                            "</ObtainCondition>" & _
                                                        "</GroupAbbrListCondition>" & _
                                                        "</AppReqGetGroupAbbr>", Me.m_AuthKey, "Scan", (wLoop - 1) * wLength + 1, wLength)
                    Me.myLogger.XmlLog("GetGroupAbbr_Scan_In", wStrIn)
                    Dim wStrOut As String = Me.m_Req.Request("AppReqGetGroupAbbr", wCount, wLimit, wStrIn)
                    Me.myLogger.XmlLog("GetGroupAbbr_Scan_Out", wStrOut)
                    Me.m_Response = wStrOut

                    If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                        Dim wResult As Integer = CMessageUtility.SetGroupAbbrList(wStrOut, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' SetGroupAbbrList's return value is compared with the page size; anything
                        ' below 20 ends the paging.
                        If wResult < wLength Then
                            Exit For
                        End If
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If
                Next

                ' Fax groups are paged in the same way and merged into the same collection after
                ' the Scan groups.
                For wLoop As Integer = 1 To 5
                    '  Fax
                    Dim wStrIn As String
                    wStrIn = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                        "<GroupAbbrListCondition>" & _
                                                            "<SendGroup>{1}</SendGroup>" & _
                                                            "<ObtainCondition>" & _
                                                                "<Type>OffsetList</Type>" & _
                                                                "<OffsetRange>" & _
                                                                    "<Start>{2}</Start>" & _
                                                                    "<Length>{3}</Length>" & _
                                                                "</OffsetRange>" & _
                                                            "</ObtainCondition>" & _
                                                        "</GroupAbbrListCondition>" & _
                                                        "</AppReqGetGroupAbbr>", Me.m_AuthKey, "Fax", (wLoop - 1) * wLength + 1, wLength)
                    Me.myLogger.XmlLog("GetGroupAbbr_Fax_In", wStrIn)
                    Dim wStrOut As String = Me.m_Req.Request("AppReqGetGroupAbbr", wCount, wLimit, wStrIn)
                    Me.myLogger.XmlLog("GetGroupAbbr_Fax_Out", wStrOut)
                    Me.m_Response = wStrOut

                    If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                        Dim wResult As Integer = CMessageUtility.SetGroupAbbrList(wStrOut, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        If wResult < wLength Then
                            Exit For
                        End If
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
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
        ''' Reads a single Scan group (Start 1, Length 1) into the existing GroupAbbrCollection
        ''' without rebuilding it. The parse result is ignored.
        ''' </summary>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean

            If Not Me.isSupportGroupAbbr Then
                Return True
            End If

            Const wCount As Integer = 0
            Const wLimit As Integer = 1000
            Const wLength As Integer = 1

            Try

                '  Send

                Dim wStrIn As String
                wStrIn = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                        "<GroupAbbrListCondition>" & _
                                                        "<SendGroup>{1}</SendGroup>" & _
                                                            "<ObtainCondition>" & _
                                                                "<Type>OffsetList</Type>" & _
                                                                "<OffsetRange>" & _
                                                                    "<Start>{2}</Start>" & _
                                                                    "<Length>{3}</Length>" & _
                                                                "</OffsetRange>" & _
                                                            "</ObtainCondition>" & _
                                                        "</GroupAbbrListCondition>" & _
                                                        "</AppReqGetGroupAbbr>", Me.m_AuthKey, "Scan", 1, wLength)
                Me.myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", wStrIn)
                Dim wStrOut As String = Me.m_Req.Request("AppReqGetGroupAbbr", wCount, wLimit, wStrIn)
                Me.myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", wStrOut)
                Me.m_Response = wStrOut

                If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                    Dim wResult As Integer = CMessageUtility.SetGroupAbbrList(wStrOut, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region


#Region "     ProgramKey       "

        ''' <summary>
        ''' Rebuilds ProgramKeyCollection with MaxValue default slots, then reads Send-group program
        ''' keys in up to four pages of 100. The pages start at 1, 101, 201 and 301, so at most 400
        ''' keys are read, and paging stops at the first page that returns fewer than 100.
        ''' </summary>
        Public Function GetProgramKey() As Boolean

            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            Const wCount As Integer = 0
            Const wLimit As Integer = 1000
            Dim wLength As Integer = 100


            Try

                ' create an empty list of program keys with the machine's supported max size
                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New CProgramKeyCollection
                Dim wMaxValue As Integer = 0
                ' Unlike GetGroupAbbr, a MaxValue that fails to parse becomes 0 here: the
                ' collection stays empty, but the pages are still requested.
                Try
                    wMaxValue = Int32.Parse(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    wMaxValue = 0
                End Try
                For wIndex As Integer = 1 To wMaxValue
                    Dim wKey As New CProgramKey
                    wKey.SetDefault(True)
                    wKey.KeyNo = wIndex.ToString
                    Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(wKey.Copy)
                Next


                '  Send
                For wLoop As Integer = 1 To 4
                    Dim wStrIn As String
                    wStrIn = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                        "<ProgramKeyListCondition>" & _
                                                        "<ObtainCondition>" & _
                                                                "<Type>OffsetList</Type>" & _
                                                                "<OffsetRange>" & _
                                                                    "<Start>{1}</Start>" & _
                                                                    "<Length>{2}</Length>" & _
                                                                "</OffsetRange>" & _
                                                            "</ObtainCondition>" & _
                                                            "<SendGroup>{3}</SendGroup>" & _
                                         "<BackUp>true</BackUp><BackUpPassword>PASSWORD</BackUpPassword>" & _
                                                        "</ProgramKeyListCondition>" & _
                                                        "</AppReqGetProgramKey>", m_AuthKey, (wLoop - 1) * wLength + 1, wLength, "Send")
                    Me.myLogger.XmlLog("GetProgramKey_Send_In", wStrIn)
                    Dim wStrOut As String = Me.m_Req.Request("AppReqGetProgramKey", wCount, wLimit, wStrIn)
                    Me.myLogger.XmlLog("GetProgramKey_Send_Out", wStrOut)
                    Me.m_Response = wStrOut

                    If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                        ' IsCompactXps and Hdd.IsInstalled are read from DeviceDataB02 at call
                        ' time, so whatever those fields hold then is what the parser receives.
                        Dim wResult As Integer = CMessageUtility.SetProgramKeyList(wStrOut, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                        If wResult < wLength Then
                            Exit For
                        End If
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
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
        ''' Reads one program key (Start 1, Length 1) into the existing collection with SendGroup
        ''' "Scan", where GetProgramKey uses "Send". The parse result is ignored.
        ''' </summary>
        Public Function GetProgramKeyForEntryConfirm() As Boolean

            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            Const wCount As Integer = 0
            Const wLimit As Integer = 1000
            Const wLength As Integer = 1
            '  Send


            Try

                Dim wStrIn As String
                wStrIn = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                    "<ProgramKeyListCondition>" & _
                                                        "<ObtainCondition>" & _
                                                            "<Type>OffsetList</Type>" & _
                                                            "<OffsetRange>" & _
                                                                "<Start>{1}</Start>" & _
                                                                "<Length>{2}</Length>" & _
                                                            "</OffsetRange>" & _
                                                        "</ObtainCondition>" & _
                                                        "<SendGroup>{3}</SendGroup>" & _
                                                    "<BackUp>true</BackUp><BackUpPassword>PASSWORD</BackUpPassword>" & _
                                                  "</ProgramKeyListCondition>" & _
                                                    "</AppReqGetProgramKey>", m_AuthKey, 1, wLength, "Scan")
                Me.myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", wStrIn)
                Dim wStrOut As String = Me.m_Req.Request("AppReqGetProgramKey", wCount, wLimit, wStrIn)
                Me.myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", wStrOut)
                Me.m_Response = wStrOut

                If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                    Dim wResult As Integer = CMessageUtility.SetProgramKeyList(wStrOut, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "     DevicePermanent Auth"
        ''' <summary>
        ''' Reads the Authentication item of the device permanent settings into
        ''' DeviceDataB02.Authentication.AuthSetting. It has no capability check and passes 0 as
        ''' both numeric arguments to Request.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Authentication() As Boolean
            Dim wStrIn As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Authentication</RequestItem></AppReqGetDevicePermanentSetting>",
                                                  Me.m_AuthKey
                                                  )
            Dim wCount As Integer = 0
            Dim wLimit As Integer = 0

            Try

                Me.myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", wStrIn)
                Dim wStrOut As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", wCount, wLimit, wStrIn)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", wStrOut)
                Me.m_Response = wStrOut

                If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                    Me.log("GetAuthPermanentSetting", True)
                    ' A parse failure returns False without setting m_Fault or calling
                    ' GetOpenApiError.
                    If CMessageUtility.SetAuthentication(wStrOut, Me.m_MessageNamespace,
                                                         Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Call log("GetAuthPermanentSetting", False)
                    Return False

                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the authentication settings from DeviceData, not the DeviceDataB02 that the reads
        ''' fill, using AppReqSetDevicePermanentSetting. The request carries m_LockKey as well as
        ''' m_AuthKey, so m_LockKey must be set before this runs.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean
            Dim wType As Integer = 0
            Dim wDispNo As Integer = 0

            Try


                ' CMessageUtility serialises the settings body, which is inserted as {2} after the
                ' RequestItem element.
                Dim wStrAuth As String = CMessageUtility.GetAuthSettingMessage(Me.m_targetDevice.DeviceData.Authentication.AuthSetting, Me.m_MessageNamespace)

                Dim wStrIn As String = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                     "<LockKey>{1}</LockKey><RequestItem>Authentication</RequestItem>{2}</AppReqSetDevicePermanentSetting>",
                                                      Me.m_AuthKey,
                                                      Me.m_LockKey,
                                                      wStrAuth
                                                      )


                Dim wServerSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CServerSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                ' When the serialised body contains an empty ReusableTime element at position 2 or
                ' later, delTag strips the ActiveDirectoryTicket element from the whole request
                ' before it is sent.
                If wStrAuth.IndexOf("<ReusableTime />") > 1 Then
                    wStrIn = Me.delTag(wStrIn, "<ActiveDirectoryTicket>")
                End If
                wServerSetting = Nothing

                Me.myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", wStrIn)
                Dim wStrOut As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", wType, wDispNo, wStrIn)
                Me.myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", wStrOut)
                Me.m_Response = wStrOut

                If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                    Call log("SetAuthPermanentSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Call log("SetAuthPermanentSetting", False)
                    Return False

                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region
        ''' <summary>
        ''' Reads the AuthDevice item into DeviceDataB02's PermanentSetting.AuthDeviceSetting. The
        ''' parser gets getCardType's result when card authentication is supported, and an empty
        ''' string otherwise.
        ''' </summary>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean
            Dim wStrIn As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>AuthDevice</RequestItem></AppReqGetDevicePermanentSetting>",
                                                  Me.m_AuthKey
                                                  )

            Dim wCardType As String = ""
            Dim wCount As Integer = 0
            Dim wLimit As Integer = 0

            ' getCardType is called outside the Try, so an exception from it reaches the caller
            ' instead of becoming False.
            If Me.isSupportAuthDeviceCard Then
                wCardType = Me.getCardType


            End If

            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", wStrIn)
                Dim wStrOut As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", wCount, wLimit, wStrIn)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", wStrOut)
                Me.m_Response = wStrOut

                If (CMessageUtility.IsAck(wStrOut, Me.m_MessageNamespace)) Then
                    Call log("GetAuthDeviceSetting", True)
                    If CMessageUtility.SetAuthDevice(wStrOut, Me.m_MessageNamespace,
                                                     Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, wCardType) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(wStrOut, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Call log("GetAuthDeviceSetting", False)
                    ' A refusal is recorded in m_Fault and logged, yet the method returns True.
                    ' Only a parse failure or an exception returns False.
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
