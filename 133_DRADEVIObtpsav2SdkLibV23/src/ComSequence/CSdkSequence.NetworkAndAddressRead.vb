' Reads settings and address-book data from a device through the SDK object m_sdk and copies them
' into the data objects of m_targetDevice.DeviceDataB02. Each Get method fills a fresh output
' structure, logs it as XML through myLogger, and treats an error code of 1 as success. Any other
' code is stored in LastSdkError and the method returns False before any conversion. On success,
' CAdminConverter or CAddressConverter maps the SDK structures onto the device model. The
' abbreviation, group and program-key reads page through the SDK in fixed-size chunks, gather
' every entry into one ArrayList and convert it in a single call at the end, while working days
' are read month by month.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter
Imports DRADEVIO.OpenApiSDKv3
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Namespace ComSequence
    Partial Public Class CSdkSequence

#Region "メンバー"

#End Region

        '2014/11/05 GetPanelSetting API追加対応 Start
#Region "Getメソッド"

        'パネル設定 /Permanent/panel/
        Protected Function GetPanelSetting() As Boolean
            ' Reads the panel part of the permanent settings in one call with no input structure.
            ' The power, weekly-timer and scan reads below follow the same steps: call, log,
            ' check, convert.
            Dim opData As New cGetPanelSettingOPData()
            Dim SdkError As Integer

            ' Get API
            Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Panel_Setting(opData, SdkError)

            '受信データログ出力
            myLogger.XmlLog("GetPanelSetting_Out", XmlSerializeToString(opData))

            ' The response is logged before this check, so a failed call still leaves its raw
            ' output in the XML log. Only 1 counts as success; any other value, 0 included, is
            ' kept in LastSdkError for the caller.
            If SdkError = 1 Then
                ' 成功
                log("GetPanelSetting", True)
            Else
                ' 失敗
                LastSdkError = SdkError
                log("GetPanelSetting", False)
                Return False
            End If

            ' This point is reached only after success, so a failed read never runs the converter
            ' and leaves PermanentSetting.Panel as it was.
            Dim sdkSetting As DRADEVIO.OpenApiSDKv3.Outer.Struct.cPanelPermanentInf = opData.GetPanelInf
            Dim csaSetting As Device.AdminSetting.CDevicePermanentSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting

            ' The converter writes into the Panel member of the PermanentSetting object that the
            ' device data shares with the other permanent-setting reads.
            CAdminConverter.SetToPanelSettingFromSdk(sdkSetting, csaSetting.Panel)

            Return True
        End Function

        'パワー
        Protected Function GetPowerSetting() As Boolean
            ' Same steps as the panel read, for power settings; the result goes to
            ' PermanentSetting.Power.
            Dim opData As New cGetPowerSettingOPData()
            Dim SdkError As Integer

            ' Get API
            Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Power_Setting(opData, SdkError)

            '受信データログ出力
            myLogger.XmlLog("GetPowerSetting_Out", XmlSerializeToString(opData))

            If SdkError = 1 Then
                ' 成功
                log("GetPowerSetting", True)
            Else
                ' 失敗
                LastSdkError = SdkError
                log("GetPowerSetting", False)
                Return False
            End If

            Dim sdkSetting As DRADEVIO.OpenApiSDKv3.Outer.Struct.cPowerPermanentInf = opData.GetPowerInf
            Dim csaSetting As Device.AdminSetting.CDevicePermanentSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting

            CAdminConverter.SetToPowerSettingFromSdk(sdkSetting, csaSetting.Power)

            Return True
        End Function

        '機能-タイマー設定-週間
        Protected Function GetWeeklyTimerSetting() As Boolean
            ' Reads the whole weekly timer schedule in a single call, with no input structure.
            Dim opData As New cGetWeeklyTimerSettingOPData()

            Dim SdkError As Integer

            ' Get API
            Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_WeeklyTimer_Setting(opData, SdkError)

            '受信データログ出力
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", XmlSerializeToString(opData))

            If SdkError = 1 Then
                ' 成功
                log("GetWeeklyTimerSetting", True)
            Else
                ' 失敗
                LastSdkError = SdkError
                log("GetWeeklyTimerSetting", False)
                Return False
            End If

            Dim sdkSetting As cWeeklyTimerPermanentInf = opData.GetWeeklyTimerInf
            Dim csaSetting As Device.AdminSetting.CDevicePermanentSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting

            ' Fills PermanentSetting.WeeklyTimer from the SDK structure, only after a successful
            ' call.
            CAdminConverter.SetToWeeklyTimerSettingFromSdk(sdkSetting, csaSetting.WeeklyTimer)

            Return True
        End Function

        '機能-設定-稼働日設定
        Protected Function GetWorkingDaySetting() As Boolean
            ' Reads the working-day calendar for three consecutive years with one SDK call per
            ' month, 36 calls in all. One input structure is reused and only its Year and Month
            ' change.
            Dim SdkError As Integer
            Dim ipData As New cGetWorkingDaySettingIPData
            Dim opData As New cGetWorkingDaySettingOPData()

            'クリア
            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.Clear()
            ' endYear is start + 3 - 1, an inclusive range of three years. With a start year Y the
            ' loops cover Y, Y+1 and Y+2, each with months 1 to 12.
            Dim startYear As Integer = getWorkingDayStartYear()
            Dim endYear As Integer = startYear + 3 - 1
            For year As Integer = startYear To endYear
                For month As Integer = 1 To 12
                    ' A new output structure for each month keeps entries from the previous
                    ' month's response out of this one.
                    opData = New cGetWorkingDaySettingOPData

                    ' Convert.ToInt16 throws OverflowException only outside the Int16 range, which
                    ' calendar years and months 1 to 12 do not reach.
                    ipData.Year = Convert.ToInt16(year)
                    ipData.Month = Convert.ToInt16(month)

                    ' Get API
                    myLogger.XmlLog("GetWorkingDaySetting_In", XmlSerializeToString(ipData))
                    ' The input is logged before the call and the output after it, so each month
                    ' leaves a pair of log entries.
                    Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_WorkingDay_Setting(ipData, opData, SdkError)
                    myLogger.XmlLog("GetWorkingDaySetting_Out", XmlSerializeToString(opData))

                    ' Every successful month passes the same WorkingDaySetting target to the
                    ' converter. That target's list was cleared once before the loops, so what it
                    ' holds afterwards comes from this read only.
                    If SdkError = 1 Then
                        ' 成功

                        Dim sdkSetting As cWorkingDayInf = opData.GetWorkingDayInf
                        Dim csaSetting As Device.AdminSetting.CDevicePermanentSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting

                        CAdminConverter.SetToWorkingDaySettingFromSdk(sdkSetting, csaSetting.WorkingDaySetting)
                        ' Array.Clear sets the slots of both SDK result arrays to Nothing after
                        ' conversion. It does not shrink the arrays.
                        Array.Clear(opData.GetWorkingDayInf.WorkingDayList.WorkingDay, 0, opData.GetWorkingDayInf.WorkingDayList.WorkingDay.Length)
                        Array.Clear(opData.WorkingDayParaInf.WorkingDayList.WorkingDay, 0, opData.WorkingDayParaInf.WorkingDayList.WorkingDay.Length)

                        log("GetWorkingDaySetting", True)
                    Else
                        ' 失敗
                        LastSdkError = SdkError
                        ' The first failing month ends the whole read with False. Months converted
                        ' before it stay in WorkingDaySettingList.
                        log("GetWorkingDaySetting", False)
                        Return False
                    End If

                Next
            Next


            Return True
        End Function

        ''' <summary>
        ''' Returns the year of the local system date, so the three-year working-day window moves
        ''' forward with the clock.
        ''' </summary>
        Protected Function getWorkingDayStartYear() As Integer
            Return Today.Year
        End Function

        '機能-設定-ネットワーク
        Protected Function GetNetworkSetting() As Boolean
            ' Reads every network section in one call.
            Dim SdkError As Integer
            Dim opData As New cGetNetworkSettingOPData()

            ' Get API()
            Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Network_Setting(opData, SdkError)

            ' Each of the twenty sub-sections is serialized and logged under its own name before
            ' the error code is checked, so failures are logged too.
            With opData.GetNetworkInf
                '受信データログ出力
                myLogger.XmlLog("GetNetworkSnmp_Out", XmlSerializeToString(.Snmp))
                myLogger.XmlLog("GetNetworkTcpipGeneral_Out", XmlSerializeToString(.TcpipGeneral))
                myLogger.XmlLog("GetNetworkLpr_Out", XmlSerializeToString(.Lpr))
                myLogger.XmlLog("GetNetworkRawPort_Out", XmlSerializeToString(.RawPort))
                myLogger.XmlLog("GetNetworkIpp_Out", XmlSerializeToString(.Ipp))
                myLogger.XmlLog("GetNetworkFtpd_Out", XmlSerializeToString(.Ftpd))
                myLogger.XmlLog("GetNetworkFtpClient_Out", XmlSerializeToString(.FtpClient))
                myLogger.XmlLog("GetNetworkHttp_Out", XmlSerializeToString(.Http))
                myLogger.XmlLog("GetNetworkMailSend_Out", XmlSerializeToString(.MailSend))
                myLogger.XmlLog("GetNetworkMailReceive_Out", XmlSerializeToString(.MailReceive))
                myLogger.XmlLog("GetNetworkSlp_Out", XmlSerializeToString(.Slp))
                myLogger.XmlLog("GetNetworkLdap_Out", XmlSerializeToString(.Ldap))
                myLogger.XmlLog("GetNetworkOpenApi_Out", XmlSerializeToString(.OpenApi))
                myLogger.XmlLog("GetNetworkFiltering_Out", XmlSerializeToString(.Filtering))
                myLogger.XmlLog("GetNetworkNtp_Out", XmlSerializeToString(.Ntp))
                myLogger.XmlLog("GetNetworkNetWare_Out", XmlSerializeToString(.NetWare))
                myLogger.XmlLog("GetNetworkAppleTalk_Out", XmlSerializeToString(.AppleTalk))
                myLogger.XmlLog("GetNetworkWindowsNetwork_Out", XmlSerializeToString(.WindowsNetwork))
                myLogger.XmlLog("GetNetworkTcpSocket_Out", XmlSerializeToString(.TcpSocket))
                myLogger.XmlLog("GetNetworkBonjour_Out", XmlSerializeToString(.Bonjour))
            End With

            If SdkError = 1 Then
                ' 成功
                log("GetNetworkSetting", True)
            Else
                ' 失敗
                LastSdkError = SdkError
                log("GetNetworkSetting", False)
                Return False
            End If

            ' The whole network structure goes to the converter in one piece.
            Dim sdkSetting As cNetworkInf = opData.GetNetworkInf
            Dim csaSetting As Device.CDeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting

            ' The target is DeviceAdminSetting.NetworkSetting, not PermanentSetting as in the
            ' other admin reads.
            CAdminConverter.SetToNetworkSettingFromSdk(sdkSetting, csaSetting.NetworkSetting)

            Return True
        End Function

        ''' <summary>
        ''' Get_Abbr
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function GetAbbrAll() As Boolean
            '入力情報用のデータ構造宣言
            Dim ipData As New cGetAbbrIPData_KM
            '出力情報用のデータ構造宣言
            Dim opData As cGetAbbrOPData_KM
            ' GetAbbrAll reads the full abbreviation list by paging through Get_Abbr_KM, 100
            ' entries per call.
            Dim lastError As Integer
            '一回の上限件数
            Dim limitCount As Integer

            '一回の上限件数
            limitCount = 100

            '******************************************************************
            'IPDATA作成開始

            'パラメータの設定
            'IPDataのデータメンバをセット
            ipData.SearchKey = eComSearchKey.DO_NOT_USE
            ' The backup flag with BACKUP_PASSWORD, the search key and WellUse are set once and
            ' stay the same for every page.
            ipData.WellUse = False
            ipData.BackUp = True
            ipData.BackUpPassword = BACKUP_PASSWORD
            ' The index range (1 to 1, SpecifiedNo 1) is fixed. Only OffsetRange changes from page
            ' to page.
            ipData.Range.Type = eComObtainType.SPECIFIED_BY_INDEX
            ipData.Range.IndexRange.Start = 1
            ipData.Range.IndexRange.End = 1
            ipData.Range.SpecifiedNo = 1

            'IPData作成終了
            '******************************************************************

            Dim result As Boolean
            result = True

            ' Collects entries from all pages so the converter runs once, after paging ends.
            Dim totalList As New ArrayList()
            ' offset runs from 0 to 100, so at most 101 pages, or 10100 entries, are requested.
            For offset As Integer = 0 To 100
                opData = New cGetAbbrOPData_KM
                ' Start is 100 * offset + 1: offset 0 gives 1, offset 1 gives 101 and offset 100
                ' gives 10001. Length is always 100. Long.Parse(CStr(...)) turns the Integer into
                ' a Long through its string form.
                ipData.Range.OffsetRange.Start = Long.Parse(CStr((limitCount * offset) + 1))
                ' 1回に取得する件数
                ipData.Range.OffsetRange.Length = Long.Parse(CStr(limitCount))

                '引数(IPData,OPData,機能戻り値格納用変数)
                myLogger.XmlLog("GetAbbrKM_In", XmlSerializeToString(ipData))
                ' Called on m_sdk directly, without the cast the other reads use.
                Dim retVal As Integer = m_sdk.Get_Abbr_KM(ipData, opData, lastError)
                myLogger.XmlLog("GetAbbrKM_Out", XmlSerializeToString(opData))

                If lastError = 1 Then
                    Dim i As Integer
                    ' Only the first ArraySize slots are copied. The cAbbr objects go into
                    ' totalList by reference.
                    For i = 0 To opData.AbbrList.ArraySize - 1
                        Dim list As cAbbr = opData.AbbrList.Abbr(i)
                        totalList.Add(list)
                    Next
                    ' Clearing only empties the array slots. The objects already added to
                    ' totalList stay reachable through it.
                    Array.Clear(opData.AbbrList.Abbr, 0, opData.AbbrList.Abbr.Length)
                    Array.Clear(opData.AbbrParaInf.Abbr, 0, opData.AbbrParaInf.Abbr.Length)

                    ' A page whose array has fewer than 100 slots ends paging. For example, a
                    ' third page with 50 slots stops the loop after it is collected.
                    If opData.AbbrList.Abbr.Length < limitCount Then
                        Exit For
                    End If
                Else
                    '失敗した場合
                    LastSdkError = lastError
                    result = False
                    Exit For
                End If

            Next

            opData = New cGetAbbrOPData_KM

            ' On failure nothing is converted, and entries from earlier successful pages are
            ' dropped along with totalList.
            If result = False Then
                log("Get_Abbr", False)
                Return False
            Else
                log("Get_Abbr", True)

                ' All pages are converted in one call into AbbrCollection. The configured
                ' MaxValue, converted to Int32, is passed as the third argument.
                Converter.CAddressConverter.SetToAbbrListFromSdk(totalList, Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue))

                Return True
            End If
        End Function

        ''' <summary>
        ''' Reads group abbreviations in two passes, personal groups and then public groups, 20
        ''' entries per page, all into the same totalList.
        ''' </summary>
        Protected Function GetGroupAbbrAll() As Boolean
            '入力情報用のデータ構造宣言
            Dim ipData As New cGetGroupAbbrIPData
            '出力情報用のデータ構造宣言
            Dim opData As New cGetGroupAbbrOPData
            Dim lastError As Integer
            '一回の上限件数
            Dim limitCount As Integer

            '一回の上限件数
            limitCount = 20

            '******************************************************************
            'IPDATA作成開始
            'パラメータの設定
            'IPDataのデータメンバをセット
            ipData.Range.Type = eComObtainType.SPECIFIED_BY_INDEX
            ' Same fixed index range as the abbreviation read. Only the offset changes per page.
            ipData.Range.IndexRange.Start = 1
            ipData.Range.IndexRange.End = 1
            ipData.Range.SpecifiedNo = 1

            'IPData作成終了
            '******************************************************************

            Dim result As Boolean
            result = True

            ' Personal entries come first in this list, followed by public ones.
            Dim totalList As New ArrayList()

            ' SendGroup is the only input field that differs between the two passes.
            ipData.SendGroup = eComSendGroup.PERSONAL_GROUP
            ' offset runs from 0 to 20, so at most 21 pages of 20. Starts are 1, 21, 41, up to
            ' 401.
            For offset As Integer = 0 To 20
                opData = New cGetGroupAbbrOPData
                ' Start is 20 * offset + 1. For example, offset 2 gives 41.
                ipData.Range.OffsetRange.Start = Long.Parse(CStr((limitCount * offset) + 1))
                ' 1回に取得する件数
                ipData.Range.OffsetRange.Length = Long.Parse(CStr(limitCount))

                '引数(IPData,OPData,機能戻り値格納用変数)
                myLogger.XmlLog("GetGroupAbbr_In", XmlSerializeToString(ipData))
                Dim retVal As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_GroupAbbr(ipData, opData, lastError)
                myLogger.XmlLog("GetGroupAbbr_Out", XmlSerializeToString(opData))

                If lastError = 1 Then
                    Dim i As Integer
                    For i = 0 To opData.GroupAbbrList.ArraySize - 1
                        Dim list As DRADEVIO.OpenApiSDKv3.Outer.Struct.cGroupAbbr = opData.GroupAbbrList.GroupAbbr(i)
                        totalList.Add(list)
                    Next
                    Array.Clear(opData.GroupAbbrList.GroupAbbr, 0, opData.GroupAbbrList.GroupAbbr.Length)
                    Array.Clear(opData.GroupAbbrParaInf.GroupAbbr, 0, opData.GroupAbbrParaInf.GroupAbbr.Length)

                    ' A page whose array is shorter than 20 slots ends this pass.
                    If opData.GroupAbbrList.GroupAbbr.Length < limitCount Then
                        Exit For
                    End If
                Else
                    '失敗した場合
                    LastSdkError = lastError
                    result = False
                    Exit For
                End If
            Next

            ' The public pass runs whether or not the personal pass succeeded. result stays False
            ' once any page fails, and LastSdkError holds the code from the last failure.
            ipData.SendGroup = eComSendGroup.PUBLIC_GROUP
            ' Same paging as the personal pass, restarting at Start 1.
            For offset2 As Integer = 0 To 20
                opData = New cGetGroupAbbrOPData
                ipData.Range.OffsetRange.Start = Long.Parse(CStr((limitCount * offset2) + 1))
                ' 1回に取得する件数
                ipData.Range.OffsetRange.Length = Long.Parse(CStr(limitCount))

                '引数(IPData,OPData,機能戻り値格納用変数)
                myLogger.XmlLog("GetGroupAbbr_In", XmlSerializeToString(ipData))
                Dim retVal As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_GroupAbbr(ipData, opData, lastError)
                myLogger.XmlLog("GetGroupAbbr_Out", XmlSerializeToString(opData))

                If lastError = 1 Then
                    Dim i As Integer
                    For i = 0 To opData.GroupAbbrList.ArraySize - 1
                        totalList.Add(opData.GroupAbbrList.GroupAbbr(i))
                    Next
                    ' SDK内部で領域を解放する。
                    Array.Clear(opData.GroupAbbrList.GroupAbbr, 0, opData.GroupAbbrList.GroupAbbr.Length)
                    Array.Clear(opData.GroupAbbrParaInf.GroupAbbr, 0, opData.GroupAbbrParaInf.GroupAbbr.Length)

                    If opData.GroupAbbrList.GroupAbbr.Length < limitCount Then
                        Exit For
                    End If
                Else
                    '失敗した場合
                    LastSdkError = lastError
                    result = False
                    Exit For
                End If
            Next

            opData = New cGetGroupAbbrOPData

            ' A failure in either pass means nothing is converted.
            If result = False Then
                log("Get_GroupAbbr", False)
                Return False
            Else
                log("Get_GroupAbbr", True)

                ' The combined personal and public list is converted into GroupAbbrCollection,
                ' with the configured MaxValue as the third argument.
                Converter.CAddressConverter.SetToGroupListFromSdk(totalList, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection, Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue))

                Return True
            End If
        End Function

        ''' <summary>
        ''' Reads program keys the same way as groups: a personal pass and then a public pass, but
        ''' with 100 entries per page through Get_ProgramKey_KM on m_sdk directly.
        ''' </summary>
        Protected Function GetProgramKeyAll() As Boolean
            '入力情報用のデータ構造宣言
            Dim ipData As cGetProgramKeyIPData_KM
            '出力情報用のデータ構造宣言
            Dim opData As New cGetProgramKeyOPData_KM
            Dim lastError As Integer
            '一回の上限件数
            Dim limitCount As Integer

            '******************************************************************
            'IPDATA作成開始
            'パラメータの設定
            limitCount = 100
            ' The backup flag with BACKUP_PASSWORD and the key type are set once for all pages of
            ' both passes.
            ipData = New cGetProgramKeyIPData_KM
            ipData.BackUp = True
            ipData.BackUpPassword = BACKUP_PASSWORD
            ipData.GetKeyType = eComProgramKeyType.DO_NOT_USE
            ipData.Range.Type = eComObtainType.SPECIFIED_BY_INDEX
            ipData.Range.IndexRange.Start = 1
            ipData.Range.IndexRange.End = 1
            ipData.Range.SpecifiedNo = 1

            'IPData作成終了
            '******************************************************************

            Dim result As Boolean
            result = True

            Dim totalList As New ArrayList()

            ' The first pass requests personal-group keys.
            ipData.SendGroup = eComSendGroup.PERSONAL_GROUP
            ' Up to 101 pages per pass, with starts 1, 101, up to 10001.
            For offset As Integer = 0 To 100
                opData = New cGetProgramKeyOPData_KM
                ipData.Range.OffsetRange.Start = Long.Parse(CStr((limitCount * offset) + 1))
                ' 1回に取得する件数
                ipData.Range.OffsetRange.Length = Long.Parse(CStr(limitCount))

                myLogger.XmlLog("GetProgramKeyKM_In", XmlSerializeToString(ipData))
                Dim retVal As Integer = m_sdk.Get_ProgramKey_KM(ipData, opData, lastError)
                myLogger.XmlLog("GetProgramKeyKM_Out", XmlSerializeToString(opData))

                If lastError = 1 Then
                    Dim i As Integer
                    For i = 0 To opData.KeyList.ArraySize - 1
                        Dim list As cProgramKey = opData.KeyList.ProgramKey(i)
                        totalList.Add(list)
                    Next

                    ' Empties both SDK arrays after their entries are copied. The cProgramKey
                    ' objects stay reachable through totalList.
                    Array.Clear(opData.KeyList.ProgramKey, 0, opData.KeyList.ProgramKey.Length)
                    Array.Clear(opData.KeyParaInf.ProgramKey, 0, opData.KeyParaInf.ProgramKey.Length)

                    ' A page whose array has fewer than 100 slots ends this pass.
                    If opData.KeyList.ProgramKey.Length < limitCount Then
                        Exit For
                    End If
                Else
                    '失敗した場合
                    LastSdkError = lastError
                    result = False
                    Exit For
                End If

            Next

            ' The public pass reuses the same input and restarts at offset 0. It runs even when
            ' the personal pass failed.
            ipData.SendGroup = eComSendGroup.PUBLIC_GROUP
            For offset2 As Integer = 0 To 100
                opData = New cGetProgramKeyOPData_KM
                ipData.Range.OffsetRange.Start = Long.Parse(CStr((limitCount * offset2) + 1))
                ' 1回に取得する件数
                ipData.Range.OffsetRange.Length = Long.Parse(CStr(limitCount))

                myLogger.XmlLog("GetProgramKeyKM_In", XmlSerializeToString(ipData))
                Dim retVal As Integer = m_sdk.Get_ProgramKey_KM(ipData, opData, lastError)
                myLogger.XmlLog("GetProgramKeyKM_Out", XmlSerializeToString(opData))

                If lastError = 1 Then
                    Dim i As Integer
                    For i = 0 To opData.KeyList.ArraySize - 1
                        Dim list As cProgramKey = opData.KeyList.ProgramKey(i)
                        totalList.Add(list)
                    Next

                    Array.Clear(opData.KeyList.ProgramKey, 0, opData.KeyList.ProgramKey.Length)
                    Array.Clear(opData.KeyParaInf.ProgramKey, 0, opData.KeyParaInf.ProgramKey.Length)

                    ' A short page ends the public pass as well.
                    If opData.KeyList.ProgramKey.Length < limitCount Then
                        Exit For
                    End If
                Else
                    '失敗した場合
                    LastSdkError = lastError
                    result = False
                    Exit For
                End If
            Next

            opData = New cGetProgramKeyOPData_KM

            ' If either pass failed, nothing is converted and False is returned.
            If result = False Then
                log("Get_ProgramKey", False)
                Return False
            Else
                log("Get_ProgramKey", True)

                ' Both passes' keys go into ProgramKeyCollection in one call, with the configured
                ' MaxValue as the third argument.
                Converter.CAddressConverter.SetToProgramListFromSdk(totalList, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue))

                Return True
            End If
        End Function

        ''' <summary>
        ''' Reads the default scan job. On success it converts GetScanDefaultInf into
        ''' Address.DefulatAddressSetting.DefaultScanJob.
        ''' </summary>
        Protected Function GetDefaultScanJob() As Boolean
            Dim opData As New cGetDefaultScanOPData

            Dim sdkErr As Integer
            ' Only the output structure is passed. A code of 1 means success.
            Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Default_Scan(opData, sdkErr)
            myLogger.XmlLog("GetDefaultScanJob_Out", XmlSerializeToString(opData))

            If sdkErr = 1 Then
                ' 成功
                log("GetDefaultScanJob", True)
            Else
                ' 失敗
                LastSdkError = sdkErr
                log("GetDefaultScanJob", False)
                Return False
            End If

            ' The target lives under Address, not under the admin settings.
            Dim csaSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CDefulatAddressSetting = Me.m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting

            Converter.CAddressConverter.SetToDefaultScanJobSettingFromSdk(opData.GetScanDefaultInf, csaSetting.DefaultScanJob)

            Return True
        End Function

        ''' <summary>
        ''' Same steps as the default scan job, for fax. The result goes to
        ''' DefulatAddressSetting.DefaultFaxJob.
        ''' </summary>
        Protected Function GetDefaultFaxJob() As Boolean
            Dim opData As New cGetDefaultFaxOPData

            Dim sdkErr As Integer
            Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Default_Fax(opData, sdkErr)
            myLogger.XmlLog("GetDefaultFaxJob_Out", XmlSerializeToString(opData))

            If sdkErr = 1 Then
                ' 成功
                log("GetDefaultFaxJob", True)
            Else
                ' 失敗
                LastSdkError = sdkErr
                log("GetDefaultFaxJob", False)
                Return False
            End If

            Dim csaSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CDefulatAddressSetting = Me.m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting

            ' Conversion runs only after a successful call, so a failure leaves DefaultFaxJob as
            ' it was.
            Converter.CAddressConverter.SetToDefaultFaxJobSettingFromSdk(opData.GetFaxDefaultInf, csaSetting.DefaultFaxJob)

            Return True
        End Function

        '機能-設定-スキャン設定
        Protected Function GetScanSetting() As Boolean
            ' Reads the scan part of the permanent settings in one call.
            Dim opData As New cGetScanSettingOPData()

            Dim SdkError As Integer

            ' Get API
            Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_Scan_Setting(opData, SdkError)

            '受信データログ出力
            myLogger.XmlLog("GetScanSetting_Out", XmlSerializeToString(opData))

            If SdkError = 1 Then
                log("GetScanSetting", True)
            Else
                ' 失敗
                LastSdkError = SdkError
                log("GetScanSetting", False)
                Return False
            End If

            Dim sdkSetting As DRADEVIO.OpenApiSDKv3.Outer.Struct.cScanPermanentInf = opData.GetScanInf
            Dim csaSetting As Device.AdminSetting.CDevicePermanentSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting

            ' Converted with CAddressConverter rather than CAdminConverter, into
            ' PermanentSetting.Scan.
            CAddressConverter.SetToScanSettingFromSdk(sdkSetting, csaSetting.Scan)

            Return True
        End Function

#Region "アドレス帳設定Get"
        ''' <summary>
        ''' Get_AbbrConfiguration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAbbrConfiguration() As Boolean
            '出力情報用のデータ構造宣言
            Dim opData As cGetAbbrConfigurationOPData
            ' Reads the abbreviation-book configuration in one call.
            Dim lastError As Integer

            ' Get API
            Dim ret As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Get_AbbrConfiguration(opData, lastError)
            '受信データログ出力
            myLogger.XmlLog("GetAbbrConfiguration_Out", XmlSerializeToString(opData))
            ' The response is logged before this check, so a failure is still recorded. Any code
            ' other than 1 goes to LastSdkError.
            If lastError = 1 Then
                ' 成功
                log("GetAbbrConfiguration", True)
            Else
                ' 失敗
                LastSdkError = lastError
                log("GetAbbrConfiguration", False)
                Return False
            End If

            ' Only the AbbrConfiguration member of the output is used.
            Dim sdkSetting As cAbbrConfiguration = opData.AbbrConfiguration
            Dim csaSetting As CDeviceData = Me.m_targetDevice.DeviceDataB02

            ' Whole Address object of DeviceDataB02 is passed as target, not one of its members.
            CAddressConverter.SetToAbbrConfigurationFromSdk(sdkSetting, csaSetting.Address)

            Return True
        End Function
#End Region

#End Region
        '2014/11/05 GetPanelSetting API追加対応 End

    End Class
End Namespace
