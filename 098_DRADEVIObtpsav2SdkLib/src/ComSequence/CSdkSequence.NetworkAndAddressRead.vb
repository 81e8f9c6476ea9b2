' Reads settings and address data from a device through the SDK object m_sdk and stores them in
' the DeviceDataB02 model of m_targetDevice. Each function builds its SDK input, calls the SDK,
' XML-logs the input and output, and treats lastError = 1 as success. Only after success does it
' pass the response to a SetTo...FromSdk converter; on any other code it stores the code in
' LastSdkError, logs a failure and returns False. Working days are read month by month over three
' years. Address entries, group entries and program keys are read in fixed-size pages, gathered
' into a local ArrayList and converted once at the end. The list reads take their size limit from
' the configuration objects in Address, which GetAbbrConfiguration and GetProgramKeyConfiguration
' pass to their converters.
Imports System.Threading
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.SdkLib.Converter
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports DRADEVIO.OpenApiSDKv3

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region "Member variables"

        ''' <summary>
        ''' Sent as BackUpPassword on the backup-mode address entry and program key reads; the
        ''' logged form of those inputs has the password emptied before serialization.
        ''' </summary>
        Protected Const BACKUP_PASSWORD As String = "BACKUP_PASSWORD_PLACEHOLDER"

#End Region

#Region "Method"

#Region "get-Setting"

        ''' <summary>
        ''' Get Weekly Timer Setting
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetWeeklyTimerSetting() As Boolean
            ' lastError is the status the SDK call fills in; in every function of this class 1 is
            ' the only value treated as success, and any other value becomes LastSdkError.
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetWeeklyTimerSettingOPData

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            iSdkRet = Me.m_sdk.Get_WeeklyTimer_Setting(sdkData, lastError)
            ' The output is logged before the status check, so a failed response is still written
            ' to the log.
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", XmlSerializeToString(sdkData))

            'Generate retrun information
            'Check Respons
            If lastError = 1 Then
                log("GetWeeklyTimerSetting")
            Else
                Me.LastSdkError = lastError
                log("GetWeeklyTimerSetting", False)
                Return False
            End If

            ' Reached only on success; the weekly timer data is written into the WeeklyTimer
            ' object of the permanent settings passed here.
            SetToWeeklyTimerSettingFromSdk(sdkData.GetWeeklyTimerInf, _
                                              Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer)

            Return True
        End Function

        ''' <summary>
        ''' Get Working Day Setting
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetWorkingDaySetting() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetWorkingDaySettingOPData
            Dim sdkArg As New Struct.cGetWorkingDaySettingIPData
            Dim endYear As Integer
            Dim year As Integer
            Dim month As Integer


            sdkData = New Struct.cGetWorkingDaySettingOPData
            sdkArg = New Struct.cGetWorkingDaySettingIPData

            ' Emptied once before all the monthly calls rather than once per month, because every
            ' month is written into this same WorkingDaySetting object.
            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.Clear()

            Dim startYear As Integer = getWorkingDayStartYear()
            ' The window covers three calendar years: if getWorkingDayStartYear returns Y, the
            ' loops run over Y, Y+1 and Y+2, giving 3 × 12 = 36 SDK calls when all succeed.
            endYear = startYear + 3 - 1

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            For year = startYear To endYear
                For month = 1 To 12
                    ' A fresh output object is used for each month, so one month's response is
                    ' never read on top of the previous month's data. sdkArg is reused, and only
                    ' Year and Month change between calls.
                    sdkData = New Struct.cGetWorkingDaySettingOPData

                    sdkArg.Year = Convert.ToInt16(year)
                    sdkArg.Month = Convert.ToInt16(month)

                    myLogger.XmlLog("GetWorkingDaySetting_In", XmlSerializeToString(sdkArg))
                    iSdkRet = Me.m_sdk.Get_WorkingDay_Setting(sdkArg, sdkData, lastError)
                    myLogger.XmlLog("GetWorkingDaySetting_Out", XmlSerializeToString(sdkData))

                    'Generate retrun information
                    'Check Respons
                    If lastError = 1 Then
                        ' Conversion must come before the two Array.Clear calls below, or the
                        ' converter would receive cleared entries. If a later month fails, the
                        ' method returns False with the earlier months already written into the
                        ' model.
                        SetToWorkingDaySettingFromSdk(sdkData.GetWorkingDayInf, _
                                                      Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting)

                        ' 次のSdk呼び出しの際に情報が残らないよう、配列をクリアする
                        System.Array.Clear(sdkData.GetWorkingDayInf.WorkingDayList.WorkingDay, 0, sdkData.GetWorkingDayInf.WorkingDayList.WorkingDay.Length)
                        System.Array.Clear(sdkData.WorkingDayParaInf.WorkingDayList.WorkingDay, 0, sdkData.WorkingDayParaInf.WorkingDayList.WorkingDay.Length)
                        log("GetWorkingDaySetting")
                    Else
                        Me.LastSdkError = lastError
                        log("GetWorkingDaySetting", False)
                        ' A failure stops the remaining months; months not yet requested are not
                        ' read.
                        Return False
                    End If
                Next
            Next

            Return True

        End Function

        Protected Function getWorkingDayStartYear() As Integer
            ' Uses the year of the local clock, so every call within one calendar year reads the
            ' same three-year window.
            Return Today.Year
        End Function

        ''' <summary>
        ''' Get Network Setting
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetNetworkSetting() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetNetworkSettingOPData

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            iSdkRet = Me.m_sdk.Get_Network_Setting(sdkData, lastError)
            ' Each network section is logged under its own name instead of as one document. All of
            ' them are logged before the status check.
            myLogger.XmlLog("GetNetworkSnmp_Out", XmlSerializeToString(sdkData.GetNetworkInf.Snmp))
            myLogger.XmlLog("GetNetworkTcpipGeneral_Out", XmlSerializeToString(sdkData.GetNetworkInf.TcpipGeneral))
            myLogger.XmlLog("GetNetworkLpr_Out", XmlSerializeToString(sdkData.GetNetworkInf.Lpr))
            myLogger.XmlLog("GetNetworkRawPort_Out", XmlSerializeToString(sdkData.GetNetworkInf.RawPort))
            myLogger.XmlLog("GetNetworkIpp_Out", XmlSerializeToString(sdkData.GetNetworkInf.Ipp))
            myLogger.XmlLog("GetNetworkFtpd_Out", XmlSerializeToString(sdkData.GetNetworkInf.Ftpd))
            myLogger.XmlLog("GetNetworkFtpClient_Out", XmlSerializeToString(sdkData.GetNetworkInf.FtpClient))
            myLogger.XmlLog("GetNetworkHttp_Out", XmlSerializeToString(sdkData.GetNetworkInf.Http))
            myLogger.XmlLog("GetNetworkMailSend_Out", XmlSerializeToString(sdkData.GetNetworkInf.MailSend))
            myLogger.XmlLog("GetNetworkMailReceive_Out", XmlSerializeToString(sdkData.GetNetworkInf.MailReceive))
            myLogger.XmlLog("GetNetworkSlp_Out", XmlSerializeToString(sdkData.GetNetworkInf.Slp))
            myLogger.XmlLog("GetNetworkLdap_Out", XmlSerializeToString(sdkData.GetNetworkInf.Ldap))
            myLogger.XmlLog("GetNetworkOpenApi_Out", XmlSerializeToString(sdkData.GetNetworkInf.OpenApi))
            myLogger.XmlLog("GetNetworkFiltering_Out", XmlSerializeToString(sdkData.GetNetworkInf.Filtering))
            myLogger.XmlLog("GetNetworkNtp_Out", XmlSerializeToString(sdkData.GetNetworkInf.Ntp))
            myLogger.XmlLog("GetNetworkNetWare_Out", XmlSerializeToString(sdkData.GetNetworkInf.NetWare))
            myLogger.XmlLog("GetNetworkAppleTalk_Out", XmlSerializeToString(sdkData.GetNetworkInf.AppleTalk))
            myLogger.XmlLog("GetNetworkWindowsNetwork_Out", XmlSerializeToString(sdkData.GetNetworkInf.WindowsNetwork))
            myLogger.XmlLog("GetNetworkTcpSocket_Out", XmlSerializeToString(sdkData.GetNetworkInf.TcpSocket))
            myLogger.XmlLog("GetNetworkBonjour_Out", XmlSerializeToString(sdkData.GetNetworkInf.Bonjour))

            'Generate retrun information
            'Check Respons
            If lastError = 1 Then
                log("GetNetworkSetting")
            Else
                Me.LastSdkError = lastError
                log("GetNetworkSetting", False)
                Return False
            End If

            ' Reached only on success; the whole network information block is converted into the
            ' NetworkSetting of the admin settings.
            SetToNetworkSettingFromSdk(sdkData.GetNetworkInf, _
                                          Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

            Return True
        End Function

        ''' <summary>
        ''' Get Abbr All
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAbbrAll() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkArg As New Struct.cGetAbbrIPData_KM
            Dim sdkData As New Struct.cGetAbbrOPData_KM
            ' getNum is both the page length requested from the device and the threshold used to
            ' detect the last page.
            Dim getNum As Integer = 100
            Dim result As Boolean = True
            Dim abbrList As New ArrayList

            sdkData = New Struct.cGetAbbrOPData_KM

            '///////////////////////////////////////////////////////////////////////////
            '引数設定
            '以下のように設定すればすべて取得可能(KMの場合)
            '読み込みタイプ:ALL
            sdkArg.SearchKey = OpenApiSDKv3.Outer.Struct.eComSearchKey.Index
            ' sdkArg is filled once here; inside the loop only OffsetRange changes, so paging
            ' depends on the offset alone.
            sdkArg.WellUse = False
            'バックアップ:True
            sdkArg.BackUp = True
            'バックアップパスワード
            sdkArg.BackUpPassword = BACKUP_PASSWORD
            'Start~End,SpecifiedNoは1固定(KM)
            sdkArg.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.Range
            sdkArg.Range.IndexRange.Start = 1
            sdkArg.Range.IndexRange.End = 1
            sdkArg.Range.SpecifiedNo = 1

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            For loopIndex As Integer = 0 To 100 'MAX
                sdkData = New Struct.cGetAbbrOPData_KM

                ' Offsets are 1-based: loopIndex 0 gives Start 1, loopIndex 1 gives Start 101, and
                ' loopIndex 2 gives Start 201, each with Length 100.
                sdkArg.Range.OffsetRange.Start = CLng(getNum * loopIndex + 1)
                sdkArg.Range.OffsetRange.Length = CLng(getNum)
                Dim logArg As Struct.cGetAbbrIPData_KM = sdkArg
                ' The password is emptied on logArg before serialization, so the logged input does
                ' not carry it; sdkArg is what goes to the SDK call.
                logArg.BackUpPassword = String.Empty
                myLogger.XmlLog("GetAbbrKM_In", XmlSerializeToString(logArg))
                'SDK Execute
                iSdkRet = Me.m_sdk.Get_Abbr_KM(sdkArg, sdkData, lastError)
                myLogger.XmlLog("GetAbbrKM_Out", XmlSerializeToString(sdkData))

                'Generate retrun information
                'Check Respons
                If lastError = 1 Then

                    ' Entries are added to abbrList before the SDK arrays are cleared.
                    ' ArrayList.Add keeps the reference, or a boxed copy for a structure, so
                    ' clearing the array slots afterwards does not empty abbrList.
                    For index As Integer = 0 To sdkData.AbbrList.Abbr.Length - 1
                        abbrList.Add(sdkData.AbbrList.Abbr(index))
                    Next

                    '複数回のsdk通信の中で、使われていない情報に対しても確保している領域にメモリが解放せずにsdkの情報を緩やかに確保し続けてしまっているため、抑制処理を行う
                    System.Array.Clear(sdkData.AbbrList.Abbr, 0, sdkData.AbbrList.Abbr.Length)
                    System.Array.Clear(sdkData.AbbrParaInf.Abbr, 0, sdkData.AbbrParaInf.Abbr.Length)


                    ' Array.Clear leaves the array length unchanged, so this test still sees the
                    ' page size. For example, with 250 entries the pages return 100, 100 and 50,
                    ' and the loop exits on the third. With exactly 200 entries, a third request
                    ' at offset 201 is needed before a short page can end the loop.
                    If sdkData.AbbrList.Abbr.Length < getNum Then
                        'End Abbr data
                        Exit For
                    End If
                Else
                    Me.LastSdkError = lastError
                    ' On failure nothing collected so far is converted; the model keeps its
                    ' previous address entries.
                    result = False
                    Exit For
                End If
            Next
            ' Replaces the last response, so the SDK's last page is no longer referenced while the
            ' converter runs.
            sdkData = New Struct.cGetAbbrOPData_KM

            If result = False Then
                log("Get_Abbr", False)
                Return False
            End If
            log("Get_Abbr")

            ' All pages are converted in one call. The size limit is MaxValue of AbbrConfiguration
            ' in the same Address object, so it reflects whatever that object holds when this
            ' runs.
            SetToAbbrListFromSdk(abbrList, _
                                            Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, _
                                            Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue))

            Return True
        End Function

        ''' <summary>
        ''' Get Group Abbr All
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetGroupAbbrAll() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkArg As New Struct.cGetGroupAbbrIPData
            Dim sdkData As New Struct.cGetGroupAbbrOPData
            ' Group pages hold 20 entries; with loopIndex 0 to 20, each pass makes at most 21
            ' requests, which is at most 420 entries.
            Dim getNum As Integer = 20
            Dim result As Boolean = True

            sdkData = New Struct.cGetGroupAbbrOPData
            'Arg set
            sdkArg.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.Range
            sdkArg.Range.IndexRange.Start = 1
            sdkArg.Range.IndexRange.End = 1
            sdkArg.Range.SpecifiedNo = 1
            'sendgroup 0 : 登録グループ
            'sendgroup 1 : 登録グループ内のローカルアドレスブック、ワンタッチデータ取得
            result = True
            Dim groupAbbrList As New ArrayList
            ' Both passes append to the same groupAbbrList, so entries from the Send pass come
            ' before those from the NoSend pass when converted.
            sdkArg.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.Send
            For loopIndex As Integer = 0 To 20 'MaxGroupAbbr
                sdkData = New Struct.cGetGroupAbbrOPData
                sdkArg.Range.OffsetRange.Start = CLng(getNum * loopIndex + 1)
                sdkArg.Range.OffsetRange.Length = CLng(getNum)
                ' The group input carries no password, so sdkArg is logged as it is.
                myLogger.XmlLog("GetGroupAbbr_In", XmlSerializeToString(sdkArg))
                'SDK Execute
                iSdkRet = Me.m_sdk.Get_GroupAbbr(sdkArg, sdkData, lastError)
                myLogger.XmlLog("GetGroupAbbr_Out", XmlSerializeToString(sdkData))

                'Generate retrun information
                'Check Respons
                If lastError = 1 Then
                    For index As Integer = 0 To sdkData.GroupAbbrList.GroupAbbr.Length - 1
                        groupAbbrList.Add(sdkData.GroupAbbrList.GroupAbbr(index))
                    Next

                    '複数回のsdk通信の中で、使われていない情報に対しても確保している領域にメモリが解放せずにsdkの情報を緩やかに確保し続けてしまっているため、抑制処理を行う
                    System.Array.Clear(sdkData.GroupAbbrList.GroupAbbr, 0, sdkData.GroupAbbrList.GroupAbbr.Length)
                    System.Array.Clear(sdkData.GroupAbbrParaInf.GroupAbbr, 0, sdkData.GroupAbbrParaInf.GroupAbbr.Length)
                    ' Array.Clear leaves the length unchanged, so a page of fewer than 20 entries
                    ' still ends the pass. For example, 45 groups give pages of 20, 20 and 5.
                    If sdkData.GroupAbbrList.GroupAbbr.Length < getNum Then
                        'End Abbr data
                        Exit For
                    End If
                Else
                    Me.LastSdkError = lastError
                    result = False
                    Exit For
                End If
            Next
            ' The second pass restarts at offset 1 because loopIndex starts again at 0; only
            ' SendGroup differs from the first pass.
            sdkArg.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.NoSend
            ' result is not reset between passes, so a failure in the first pass leaves it False
            ' even when the second pass succeeds, and the method then returns False.
            For loopIndex As Integer = 0 To 20 'MaxGroupAbbr
                sdkData = New Struct.cGetGroupAbbrOPData
                sdkArg.Range.OffsetRange.Start = CLng(getNum * loopIndex + 1)
                sdkArg.Range.OffsetRange.Length = CLng(getNum)
                myLogger.XmlLog("GetGroupAbbr_In", XmlSerializeToString(sdkArg))
                'SDK Execute
                iSdkRet = Me.m_sdk.Get_GroupAbbr(sdkArg, sdkData, lastError)
                myLogger.XmlLog("GetGroupAbbr_Out", XmlSerializeToString(sdkData))

                'Generate retrun information
                'Check Respons
                If lastError = 1 Then
                    For index As Integer = 0 To sdkData.GroupAbbrList.GroupAbbr.Length - 1
                        groupAbbrList.Add(sdkData.GroupAbbrList.GroupAbbr(index))
                    Next

                    '複数回のsdk通信の中で、使われていない情報に対しても確保している領域にメモリが解放せずにsdkの情報を緩やかに確保し続けてしまっているため、抑制処理を行う
                    System.Array.Clear(sdkData.GroupAbbrList.GroupAbbr, 0, sdkData.GroupAbbrList.GroupAbbr.Length)
                    System.Array.Clear(sdkData.GroupAbbrParaInf.GroupAbbr, 0, sdkData.GroupAbbrParaInf.GroupAbbr.Length)
                    If sdkData.GroupAbbrList.GroupAbbr.Length < getNum Then
                        'End Abbr data
                        Exit For
                    End If
                Else
                    Me.LastSdkError = lastError
                    result = False
                    Exit For
                End If
            Next
            ' Drops the last response before the collected list is converted.
            sdkData = New Struct.cGetGroupAbbrOPData
            If result = False Then
                log("Get_GroupAbbr", False)
                Return False
            End If
            log("Get_GroupAbbr")

            ' Group entries from both passes are converted together, limited by MaxValue of
            ' GroupAbbrConfiguration in the Address object.
            SetToGroupListFromSdk(groupAbbrList, _
                                  Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection, _
                                  Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue))

            Return True
        End Function

        ''' <summary>
        ''' Get Programkey All
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetProgramKeyAll() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetProgramKeyOPData_KM
            ' Program key pages hold 100 entries; with loopIndex 0 to 100, each pass makes at most
            ' 101 requests.
            Dim getNum As Integer = 100
            Dim result As Boolean = True
            Dim sdkArg As New Struct.cGetProgramKeyIPData_KM

            sdkData = New Struct.cGetProgramKeyOPData_KM

            ' Backup mode is requested with BACKUP_PASSWORD, as in GetAbbrAll.
            sdkArg.BackUp = True
            sdkArg.BackUpPassword = BACKUP_PASSWORD
            ' One request type covers all program key kinds, so no per-type loop is needed.
            sdkArg.GetKeyType = OpenApiSDKv3.Outer.Struct.eComProgramKeyType.All
            sdkArg.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.Range
            sdkArg.Range.IndexRange.Start = 1
            sdkArg.Range.IndexRange.End = 1
            sdkArg.Range.SpecifiedNo = 1

            Dim programKeyList As New ArrayList()

            'sendgroup 0 : 登録グループ
            'sendgroup 1 : 登録グループ内のローカルアドレスブック、プログラムキー取得


            result = True
            ' Two passes with the same offsets, first Send and then NoSend, both appending to
            ' programKeyList in that order.
            sdkArg.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.Send
            For loopIndex As Integer = 0 To 100 'MaxProgramKey
                sdkData = New Struct.cGetProgramKeyOPData_KM
                sdkArg.Range.OffsetRange.Start = CLng(getNum * loopIndex + 1)
                sdkArg.Range.OffsetRange.Length = CLng(getNum)
                'SDK Execute
                Dim logArg As Struct.cGetProgramKeyIPData_KM = sdkArg
                ' The password is emptied on logArg before serialization, so the logged input does
                ' not show it; sdkArg is what the SDK receives.
                logArg.BackUpPassword = String.Empty
                myLogger.XmlLog("GetProgramKeyKM_In", XmlSerializeToString(logArg))
                iSdkRet = Me.m_sdk.Get_ProgramKey_KM(sdkArg, sdkData, lastError)
                myLogger.XmlLog("GetProgramKeyKM_Out", XmlSerializeToString(sdkData))

                'Generate retrun information
                'Check Respons
                If lastError = 1 Then
                    ' Keys are copied into programKeyList before the SDK arrays are cleared, so
                    ' clearing the arrays does not remove them from the list.
                    For index As Integer = 0 To sdkData.KeyList.ProgramKey.Length - 1
                        programKeyList.Add(sdkData.KeyList.ProgramKey(index))
                    Next

                    '複数回のsdk通信の中で、使われていない情報に対しても確保している領域にメモリが解放せずにsdkの情報を緩やかに確保し続けてしまっているため、抑制処理を行う
                    System.Array.Clear(sdkData.KeyList.ProgramKey, 0, sdkData.KeyList.ProgramKey.Length)
                    System.Array.Clear(sdkData.KeyParaInf.ProgramKey, 0, sdkData.KeyParaInf.ProgramKey.Length)

                    ' Array.Clear does not shorten the array, so the page length is still valid
                    ' here. A page of fewer than 100 keys ends this pass.
                    If sdkData.KeyList.ProgramKey.Length < getNum Then
                        'End ProgramKey data
                        Exit For
                    End If
                Else
                    Me.LastSdkError = lastError
                    result = False
                    Exit For
                End If
            Next
            ' The second pass restarts offsets at 1. result is not reset, so an earlier failure
            ' still makes the method return False.
            sdkArg.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.NoSend
            For loopIndex As Integer = 0 To 100 'MaxProgramKey
                sdkData = New Struct.cGetProgramKeyOPData_KM
                sdkArg.Range.OffsetRange.Start = CLng(getNum * loopIndex + 1)
                sdkArg.Range.OffsetRange.Length = CLng(getNum)
                'SDK Execute
                Dim logArg As Struct.cGetProgramKeyIPData_KM = sdkArg
                logArg.BackUpPassword = String.Empty
                myLogger.XmlLog("GetProgramKeyKM_In", XmlSerializeToString(logArg))
                iSdkRet = Me.m_sdk.Get_ProgramKey_KM(sdkArg, sdkData, lastError)
                myLogger.XmlLog("GetProgramKeyKM_Out", XmlSerializeToString(sdkData))

                'Generate retrun information
                'Check Respons
                If lastError = 1 Then
                    For index As Integer = 0 To sdkData.KeyList.ProgramKey.Length - 1
                        programKeyList.Add(sdkData.KeyList.ProgramKey(index))
                    Next

                    '複数回のsdk通信の中で、使われていない情報に対しても確保している領域にメモリが解放せずにsdkの情報を緩やかに確保し続けてしまっているため、抑制処理を行う
                    System.Array.Clear(sdkData.KeyList.ProgramKey, 0, sdkData.KeyList.ProgramKey.Length)
                    System.Array.Clear(sdkData.KeyParaInf.ProgramKey, 0, sdkData.KeyParaInf.ProgramKey.Length)

                    If sdkData.KeyList.ProgramKey.Length < getNum Then
                        'End ProgramKey data
                        Exit For
                    End If
                Else
                    Me.LastSdkError = lastError
                    ' A failure in this pass also skips conversion of the keys gathered by the
                    ' first pass.
                    result = False
                    Exit For
                End If
            Next

            ' Drops the last response before conversion.
            sdkData = New Struct.cGetProgramKeyOPData_KM
            If result = False Then
                log("Get_ProgramKey", False)
                Return False
            End If
            log("Get_ProgramKey")

            ' Keys from both passes are converted in one call, limited by MaxValue of
            ' ProgramKeyConfiguration in the Address object.
            SetToProgramListFromSdk(programKeyList, _
                                                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue))
            Return True
        End Function

        ''' <summary>
        ''' Get DefaultScanJob
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetDefaultScanJob() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetDefaultScanOPData

            sdkData = New Struct.cGetDefaultScanOPData

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            iSdkRet = Me.m_sdk.Get_Default_Scan(sdkData, lastError)
            ' The output is logged before the status check, so failed responses are also recorded.
            myLogger.XmlLog("GetDefaultScanJob_Out", XmlSerializeToString(sdkData))
            'Generate retrun information
            'Check Respons
            If lastError = 1 Then
                log("GetDefaultScanJob")
            Else
                Me.LastSdkError = lastError
                log("GetDefaultScanJob", False)
                Return False
            End If

            ' Reached only on success; the default scan job is written into DefaultScanJob under
            ' DefulatAddressSetting of the Address object.
            SetToDefaultScanJobSettingFromSdk(sdkData.GetScanDefaultInf, _
                                         Me.m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultScanJob)
            Return True
        End Function

        ''' <summary>
        ''' Get DefaultFaxJob
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetDefaultFaxJob() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetDefaultFaxOPData

            sdkData = New Struct.cGetDefaultFaxOPData

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            iSdkRet = Me.m_sdk.Get_Default_Fax(sdkData, lastError)
            ' The output is logged before the status check, so failed responses are also recorded.
            myLogger.XmlLog("GetDefaultFaxJob_Out", XmlSerializeToString(sdkData))

            'Generate retrun information
            'Check Respons
            If lastError = 1 Then
                log("GetDefaultFaxJob")
            Else
                Me.LastSdkError = lastError
                log("GetDefaultFaxJob", False)
                Return False
            End If

            ' Reached only on success; the default fax job is written into DefaultFaxJob under
            ' DefulatAddressSetting.
            SetToDefaultFaxJobSettingFromSdk(sdkData.GetFaxDefaultInf, _
                                         Me.m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultFaxJob)
            Return True
        End Function

        ''' <summary>
        ''' Get Scan Setting
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetScanSetting() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetScanSettingOPData

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            iSdkRet = Me.m_sdk.Get_Scan_Setting(sdkData, lastError)
            myLogger.XmlLog("GetScanSetting_Out", XmlSerializeToString(sdkData))

            'Generate retrun information
            'Check Respons
            If lastError = 1 Then
                log("GetScanSetting")
            Else
                Me.LastSdkError = lastError
                log("GetScanSetting", False)
                Return False
            End If

            ' Reached only on success; the scan information is written into the Scan object of the
            ' permanent settings.
            SetToScanSettingFromSdk(sdkData.GetScanInf, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan)

            Return True
        End Function

        ''' <summary>
        ''' Get Abbr Configuration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAbbrConfiguration() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetAbbrConfigurationOPData

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            iSdkRet = Me.m_sdk.Get_AbbrConfiguration(sdkData, lastError)
            myLogger.XmlLog("GetAbbrConfiguration_Out", XmlSerializeToString(sdkData))

            'Generate retrun information
            'Check Respons
            If lastError = 1 Then
                log("GetAbbrConfiguration")
            Else
                Me.LastSdkError = lastError
                log("GetAbbrConfiguration", False)
                Return False
            End If

            ' The whole Address object is passed, and GetAbbrAll later reads
            ' AbbrConfiguration.MaxValue from it as its conversion limit.
            SetToAbbrConfigurationFromSdk(sdkData.AbbrConfiguration, _
                                          Me.m_targetDevice.DeviceDataB02.Address)

            Return True
        End Function

        ''' <summary>
        ''' Get Programkey Configuration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetProgramKeyConfiguration() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetProgramKeyConfigurationOPData
            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            iSdkRet = Me.m_sdk.Get_ProgramKeyConfiguration(sdkData, lastError)
            myLogger.XmlLog("GetProgramKeyConfiguration_Out", XmlSerializeToString(sdkData))

            'Generate retrun information
            'Check Respons
            If lastError = 1 Then
                log("GetProgramKeyConfiguration")
            Else
                Me.LastSdkError = lastError
                log("GetProgramKeyConfiguration", False)
                Return False
            End If

            ' The whole Address object is passed, and GetProgramKeyAll later reads
            ' ProgramKeyConfiguration.MaxValue from it as its conversion limit.
            SetToProgramKeyConfigurationFromSdk(sdkData.KeyConfiguration, _
                                       Me.m_targetDevice.DeviceDataB02.Address)

            Return True
        End Function

        ''' <summary>
        ''' Get User Auth Capability
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAuthCapability() As Boolean
            Dim lastError As Integer
            Dim iSdkRet As Integer
            Dim sdkData As New Struct.cGetAuthCapabilityOPData

            sdkData = New Struct.cGetAuthCapabilityOPData

            '///////////////////////////////////////////////////////////////////////////
            'SDK Execute
            iSdkRet = Me.m_sdk.Get_AuthCapability(sdkData, lastError)
            myLogger.XmlLog("GetAuthCapability_Out", XmlSerializeToString(sdkData))

            'Generate retrun information
            'Check Respons
            If lastError = 1 Then
                log("GetAuthCapability")
            Else
                Me.LastSdkError = lastError
                log("GetAuthCapability", False)
                Return False
            End If

            ' Reached only on success; the capability data is written into AuthCapability of the
            ' Authentication part of the model.
            SetToAuthCapabilityFromSdk(sdkData.AuthCapability, _
                                       Me.m_targetDevice.DeviceDataB02.Authentication.AuthCapability)
            Return True
        End Function

#End Region

#End Region

    End Class
End Namespace
