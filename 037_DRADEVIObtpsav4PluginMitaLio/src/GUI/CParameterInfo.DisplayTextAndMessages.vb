' Turns stored setting values, on/off flags and device parameter objects into the display strings
' held in this class's my* fields, returning an empty string for any value it does not recognise.
' Several builders join the labels of every enabled function or every active limit into one
' comma-separated line, and show a single "all enabled" label when every checked flag is on. A
' shared helper sizes ListView columns from a column collection, giving one automatic column the
' remaining width, and GetColumn maps an item number to its position among the visible columns.
' UpdateTree and UpdateTree_Admin first reset the per-node error and edited arrays and then
' refresh the tree and open views. Last, they use the cached admin flags and the auth and address
' checks to decide whether the write button is enabled.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace GUI

    ''' <summary>
    ''' GUI操作仕様書用文字列
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' PageFormatSettingを表す文字列
        ''' </summary>
        ''' <param name="strPageFormat"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String

            ' Only these exact stored values are translated; any other value falls through to the
            ' empty string at the end, so the caller shows a blank cell instead of getting an
            ' error.
            Select Case strPageFormat
                Case "PerPage" : Return myPerPage
                Case "AllPage" : Return myAllPage
                Case "SeparationPage" : Return mySeparationPage
            End Select

            Return ""

        End Function


        ''' <summary>
        ''' Duplexを表す文字列
        ''' </summary>
        ''' <param name="blnDuplex"></param>
        ''' <param name="blnCoverDuplex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String
            ' Cover duplex is tested first, so it wins whatever blnDuplex says: both True gives
            ' myCoverDuplex, and only blnDuplex True gives myBothSide.
            If blnCoverDuplex Then
                Return myCoverDuplex
            End If
            If blnDuplex Then
                Return myBothSide
            End If
            Return myOneSide
        End Function


        ''' <summary>
        ''' SpecialOriginを表す文字列
        ''' </summary>
        ''' <param name="strSpecialOrigin"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String

            ' Same pattern as the page format lookup: two known values, and anything else gives an
            ' empty string.
            Select Case strSpecialOrigin
                Case "None" : Return mySpecialOriginNone
                Case "MixedOrigin" : Return mySpecialOriginMixed
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' SearchKeyを表す文字列
        ''' </summary>
        ''' <param name="strSearchKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSearchKey(ByVal strSearchKey As String) As String

            ' The first ten keys index mySearchKey by literal positions 0 to 9, and the rest use
            ' TreeItem_ constants as positions.
            Select Case strSearchKey
                Case "Aa" : Return mySearchKey(0)
                Case "Ka" : Return mySearchKey(1)
                Case "Sa" : Return mySearchKey(2)
                Case "Ta" : Return mySearchKey(3)
                Case "Na" : Return mySearchKey(4)
                Case "Ha" : Return mySearchKey(5)
                Case "Ma" : Return mySearchKey(6)
                Case "Ya" : Return mySearchKey(7)
                Case "RaWa" : Return mySearchKey(8)
                Case "Ascii" : Return mySearchKey(9)
                ' From here the index comes from TreeItem_ constants, so mySearchKey must be at
                ' least as long as the largest of those values plus one, or the lookup throws
                ' IndexOutOfRangeException.
                Case "Abc" : Return mySearchKey(TreeItem_ProgramKeySetting)
                Case "Def" : Return mySearchKey(TreeItem_TitleSetting)
                Case "Ghi" : Return mySearchKey(TreeItem_TextSetting)
                Case "Jkl" : Return mySearchKey(TreeItem_PrefixSetting)
                Case "Mno" : Return mySearchKey(TreeItem_BoxInfo)
                Case "Pqrs" : Return mySearchKey(TreeItem_AdminSetting)
                Case "Tuv" : Return mySearchKey(TreeItem_OnLineSupport)
                Case "Wxyz" : Return mySearchKey(TreeItem_Scan)
                Case "Other" : Return mySearchKey(TreeItem_FaxRoot)
                Case "Other" : Return mySearchKey(TreeItem_FaxMultiLine)
                Case NO_SETTING : Return mySearchKey(TreeItem_SecurityRoot)
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' SendModeNameを表す文字列
        ''' </summary>
        ''' <param name="strSendMode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
            ' Always passes blnEntry as True, but GetSendModeName reads blnEntry only in the
            ' ProgramKey branch, so for speed dial the flag has no effect.
            Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True)
        End Function
        ''' <summary>
        ''' SendModeNameを表す文字列
        ''' </summary>
        ''' <param name="strSendMode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
            ' The entry flag is forwarded unchanged and only matters when the send mode is "None".
            Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)
        End Function

        ''' <summary>
        ''' SendModeNameを表す文字列
        ''' </summary>
        ''' <param name="strSendMode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, ByVal blnEntry As Boolean) As String

            ' Only "None" depends on the abbreviation type and the entry flag; every other mode
            ' maps to one fixed slot of mySendModeString.
            Select Case strSendMode
                Case "None"
                    Select Case enmAbbrType
                        ' For speed dial, "None" always uses the slot at
                        ' TreeItem_ProgramKeySetting.
                        Case GUI.CParameterInfo.AbbrType.SpeedDial : Return mySendModeString(TreeItem_ProgramKeySetting)
                        ' For program keys, "None" uses slot 0 when blnEntry is True and otherwise
                        ' the same TreeItem_ProgramKeySetting slot as speed dial. For example,
                        ' ("None", ProgramKey, False) returns the same string as ("None",
                        ' SpeedDial, True).
                        Case GUI.CParameterInfo.AbbrType.ProgramKey : If blnEntry Then Return mySendModeString(0) Else Return mySendModeString(TreeItem_ProgramKeySetting)
                    End Select
                ' Modes from "Email" to "Ftp" use literal slots 1 to 9, and the last three use
                ' TreeItem_ constants as slots, like the search key table.
                Case "Email" : Return mySendModeString(1)
                Case "Smb" : Return mySendModeString(2)
                Case "Box" : Return mySendModeString(3)
                Case "Ifax" : Return mySendModeString(4)
                Case "Fax" : Return mySendModeString(5)
                Case "Abbr" : Return mySendModeString(6)
                Case "GroupAbbr" : Return mySendModeString(7)
                Case "UniversalSend" : Return mySendModeString(8)
                Case "Ftp" : Return mySendModeString(9)
                Case "SipFax" : Return mySendModeString(TreeItem_TitleSetting)
                Case "IPAddressFax" : Return mySendModeString(TreeItem_TextSetting)
                Case "WebDav" : Return mySendModeString(TreeItem_PrefixSetting)
            End Select

            ' Reached for an unknown mode, and also for "None" with an AbbrType other than
            ' SpeedDial or ProgramKey, because that inner Select has no fallback.
            Return ""

        End Function


        ''' <summary>
        ''' TargetModelNameを表す文字列
        ''' </summary>
        ''' <param name="strDeviceType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String

            ' Gives the same mapping as GetTargetModelName below, so both entry points always
            ' return identical text for the same device type.
            Select Case strDeviceType
                Case "Monochrome" : Return myTargetModelString(0)
                Case "Color" : Return myTargetModelString(1)
            End Select

            Return ""

        End Function
        ''' <summary>
        ''' Same two device types and the same mySendModeString-style slots 0 and 1 as the group
        ''' variant; any other type returns an empty string.
        ''' </summary>
        Public Function GetTargetModelName(ByVal strDeviceType As String) As String

            Select Case strDeviceType
                Case "Monochrome" : Return myTargetModelString(0)
                Case "Color" : Return myTargetModelString(1)
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' SendGroupNameを表す文字列
        ''' </summary>
        ''' <param name="strSendGroup"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendGroupName(ByVal strSendGroup As String) As String

            ' Three known send groups map to slots 0 to 2; anything else returns an empty string.
            Select Case strSendGroup
                Case "Scan" : Return mySendGroupString(0)
                Case "Fax" : Return mySendGroupString(1)
                Case "DoNotCare" : Return mySendGroupString(2)
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' アドレス値を表す文字列（すべての表示部品）（TelNo, FAXNo, E-mail, PhoneNo, SipUri, Host, ""）
        ''' </summary>
        ''' <param name="objAddressInfo">アドレスユニットデータ</param>
        ''' <returns>H10.3.1で使用されている項目</returns>
        ''' <remarks></remarks>
        Public Function GetAddressPhone(ByVal objAddressInfo As Address.Parameter.CAddressInfo, _
                                        Optional ByVal objAbbrCollection As Address.CAbbrCollection = Nothing, _
                                        Optional ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection = Nothing) As String

            ' objAddressInfo must not be Nothing, since its SendMode is read at once. The mode
            ' decides which sub-object supplies the address text, and the sub-objects of the other
            ' modes are never touched.
            Select Case objAddressInfo.SendMode
                Case "Email" : Return objAddressInfo.EmailMode.ToInfo  'メールモード To
                Case "Smb" : Return objAddressInfo.SmbMode.Host  'SMBモード Host
                Case "Box"                                              'Boxモード BoxID
                    ' Without a box ID only the box name is shown; with one the result is
                    ' "ID:Name", e.g. BoxID "0001" and Name "Sales" give "0001:Sales".
                    If objAddressInfo.BoxMode.BoxID = "" Then
                        Return objAddressInfo.BoxMode.Name
                    Else
                        Dim stbWork As New System.Text.StringBuilder
                        stbWork.Append(objAddressInfo.BoxMode.BoxID)
                        stbWork.Append(":")
                        stbWork.Append(objAddressInfo.BoxMode.Name)
                        Return stbWork.ToString
                    End If
                Case "Ifax" : Return objAddressInfo.IfaxMode.ToInfo          'Ifaxモード To
                Case "Fax" : Return objAddressInfo.FaxMode.PhoneNumber    'FAXモード PhoneNo
                Case "Abbr"                                             'アドレス帳モード アドレス帳No
                    ' The numeric check is made on AbbrNo, but the text shown starts from
                    ' DispAbbrNo; a non-numeric AbbrNo returns an empty string even if DispAbbrNo
                    ' is set.
                    If IsNumeric(objAddressInfo.AbbrNo) Then
                        Dim stbWork As New System.Text.StringBuilder

                        stbWork.Append(objAddressInfo.DispAbbrNo)
                        'アドレス帳の場合、端末のアドレス帳を参照する
                        If objAbbrCollection IsNot Nothing Then
                            With objAbbrCollection
                                For i As Integer = 0 To .Count - 1
                                    ' The builder still holds only DispAbbrNo when this comparison
                                    ' runs, because the name is appended just before Exit For. The
                                    ' first entry with a matching number wins, e.g. "12" with an
                                    ' entry named "Office" becomes "12:Office".
                                    If objAbbrCollection(i).DispAbbrNo = stbWork.ToString Then
                                        stbWork.Append(":")
                                        stbWork.Append(objAbbrCollection(i).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        ' When no collection is passed or no entry matches, only the display
                        ' number is returned, without a colon.
                        Return stbWork.ToString
                    Else
                        Return ""
                    End If
                Case "GroupAbbr"                                      'グループアドレス帳モード グループアドレス帳No
                    ' Same rule as the address book branch: numeric check on GroupAbbrNo, display
                    ' from DispGroupAbbrNo, and the name of the first matching group entry.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                        Dim stbWork As New System.Text.StringBuilder

                        stbWork.Append(objAddressInfo.DispGroupAbbrNo)
                        'グループアドレス帳の場合、端末のグループアドレス帳を参照する
                        If objGroupAbbrCollection IsNot Nothing Then
                            With objGroupAbbrCollection
                                For i As Integer = 0 To .Count - 1
                                    If objGroupAbbrCollection(i).DispGroupAbbrNo = stbWork.ToString Then
                                        stbWork.Append(":")
                                        stbWork.Append(objGroupAbbrCollection(i).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        ' Without a group collection or a match, only the group display number is
                        ' returned.
                        Return stbWork.ToString
                    Else
                        Return ""
                    End If
                ' These modes have no address value to show, so they return an empty string
                ' explicitly.
                Case "UniversalSend" : Return ""
                Case "Ftp" : Return objAddressInfo.FtpServerMode.Address               'FtpServerモード HOST名
                Case "None" : Return ""
                Case "" : Return ""
                Case "SipFax" : Return objAddressInfo.SipFaxMode.PhoneNumber               ' SIP-FAX T.38 FAX
                Case "IPAddressFax" : Return objAddressInfo.IPAddressFaxMode.Host          ' IP-FAX T.38
                Case "WebDav" : Return objAddressInfo.WebDavMode.Address                   ' WEBDAV

            End Select

            ' Any send mode not listed above also gives an empty string.
            Return ""

        End Function

        ''' <summary>
        ''' WellUseを表す文字列
        ''' </summary>
        ''' <param name="bolWellUse"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String
            ' False yields an empty string rather than a "not used" label, so only marked entries
            ' show text.
            If bolWellUse Then
                Return myWellUse
            End If
            Return ""
        End Function

        ''' <summary>
        ''' PrintEnabledMessageを表す文字列(カラー、白黒)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAllEnabledMessage() As String
            ' The same label that the track and user builders below return alone when every
            ' checked flag is on.
            Return myAllEnabled
        End Function

        ''' <summary>
        ''' PrintEnabledMessageを表す文字列(カラー、白黒)
        ''' </summary>
        ''' <param name="objTrackSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As Device.UserAuth.Parameter.CTrackSetting) As String
            ' Collects the labels of the enabled track services in a fixed order: color print,
            ' black-and-white print, then color send.
            Dim sbServicesConnect As New System.Text.StringBuilder

            With objTrackSetting
                ' `And` evaluates all three flags. Only when all are on is the single all-enabled
                ' label used instead of the list.
                If .ColorPrint.IsPrint And .BwPrint.IsPrint And .ColorSend.IsSend Then
                    sbServicesConnect.Append(myAllEnabled)
                Else
                    If objTrackSetting.ColorPrint.IsPrint Then
                        sbServicesConnect.Append(myColorPrint)
                    End If
                    If objTrackSetting.BwPrint.IsPrint Then
                        ' A separator is added only once something is already in the builder, so
                        ' no leading comma appears. Color print off with the other two on gives
                        ' "myBwPrint, myColorSend"; all three off gives an empty string.
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myBwPrint)
                    End If

                    If objTrackSetting.ColorSend.IsSend Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myColorSend)
                    End If
                End If
            End With
            Return sbServicesConnect.ToString
        End Function

        ''' <summary>
        ''' User使用可能機能を表す文字列
        ''' </summary>
        ''' <param name="objAuthUserSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As Device.UserAuth.Parameter.CAuthUserSetting) As String
            Dim sbServicesConnect As New System.Text.StringBuilder

            With objAuthUserSetting
                ' All eleven permissions must be on to collapse the list into the all-enabled
                ' label; AndAlso stops at the first one that is off.
                If .ColorPrint.IsPrint AndAlso _
                    .BwPrint.IsPrint AndAlso _
                    .FunctionLimit.IsEnableCopy AndAlso _
                    .FunctionLimit.IsEnableScan AndAlso _
                    .FunctionLimit.IsEnableFaxSend AndAlso _
                    .FunctionLimit.IsEnableBox AndAlso _
                    .FunctionLimit.IsEnablePrint AndAlso _
                    .FunctionLimit.IsEnablePrintSend AndAlso _
                    .ColorSend.IsSend AndAlso _
                    .FunctionLimit.IsEnableScanToUsb AndAlso _
                    .FunctionLimit.IsEnableAddressManualInput Then
                    sbServicesConnect.Append(myAllEnabled)
                Else
                    ' The list order is fixed: color print, black-and-white print, copy, scan, fax
                    ' send, box, print, print send, color send, scan to USB, manual address input.
                    ' Each label after the first is preceded by ", ".
                    If objAuthUserSetting.ColorPrint.IsPrint Then
                        sbServicesConnect.Append(myColorPrint)
                    End If
                    If objAuthUserSetting.BwPrint.IsPrint Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myBwPrint)
                    End If

                    If objAuthUserSetting.FunctionLimit.IsEnableCopy Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myEnableCopy)
                    End If

                    If objAuthUserSetting.FunctionLimit.IsEnableScan Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myEnableScan)
                    End If

                    If objAuthUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myEnableFaxSend)
                    End If

                    If objAuthUserSetting.FunctionLimit.IsEnableBox Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myEnableBox)
                    End If

                    If objAuthUserSetting.FunctionLimit.IsEnablePrint Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myEnablePrint)
                    End If

                    If objAuthUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myEnablePrintSend)
                    End If

                    If objAuthUserSetting.ColorSend.IsSend Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myColorSend)
                    End If

                    If objAuthUserSetting.FunctionLimit.IsEnableScanToUsb Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myEnableScanToUSB)
                    End If

                    If objAuthUserSetting.FunctionLimit.IsEnableAddressManualInput Then
                        If sbServicesConnect.ToString <> "" Then
                            sbServicesConnect.Append(", ")
                        End If
                        sbServicesConnect.Append(myEnableAddressManualInput)
                    End If

                End If
            End With

            ' If every permission is off the result is an empty string, not a "none" label.
            Return sbServicesConnect.ToString

        End Function

        ''' <summary>
        ''' Limit管理を表す文字列
        ''' </summary>
        ''' <param name="objTotalPrint"></param>
        ''' <param name="objColorPrint"></param>
        ''' <param name="objBwPrint"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLimitManage(ByVal objTotalPrint As Device.UserAuth.Parameter.CTotalPrint, _
                                   ByVal objColorPrint As Device.UserAuth.Parameter.CColorPrint, _
                                   ByVal objBwPrint As Device.UserAuth.Parameter.CBwPrint) As String


            Dim sbLimitManage As New System.Text.StringBuilder

            ' A total limit takes precedence: when it is on, the color and black-and-white limits
            ' are not shown at all, e.g. "myTotalLimit:1000".
            If objTotalPrint.IsLimitOn Then
                sbLimitManage.Append(myTotalLimit)
                sbLimitManage.Append(":")
                sbLimitManage.Append(objTotalPrint.Limit.ToString())
            Else
                ' Without a total limit, the color and black-and-white limits are listed
                ' separately, e.g. color 100 and black-and-white 500 give "myColorLimit:100,
                ' myBwLimit:500".
                If objColorPrint.IsLimitOn Then
                    sbLimitManage.Append(myColorLimit)
                    sbLimitManage.Append(":")
                    sbLimitManage.Append(objColorPrint.Limit.ToString())
                End If

                If objBwPrint.IsLimitOn Then
                    ' The comma is added only when the color limit was written first.
                    If sbLimitManage.ToString <> "" Then
                        sbLimitManage.Append(", ")
                    End If
                    sbLimitManage.Append(myBwLimit)
                    sbLimitManage.Append(":")
                    sbLimitManage.Append(objBwPrint.Limit.ToString())
                End If
            End If

            ' With no limit on anywhere, the result is an empty string.
            Return sbLimitManage.ToString

        End Function

        ''' <summary>
        ''' Counter Limitを表す文字列
        ''' </summary>
        ''' <param name="blnLimitOn"></param>
        ''' <param name="strLimit"></param>
        ''' <param name="strCounter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String) As String

            Dim sbCounterLimit As New System.Text.StringBuilder

            ' The counter is always written first and the limit second, e.g. counter "120" with
            ' limit "500" on gives "120 / 500"; with the limit off it gives "120 / " plus
            ' myNoLimitSetting.
            sbCounterLimit.Append(strCounter)
            sbCounterLimit.Append(" / ")

            If blnLimitOn Then
                sbCounterLimit.Append(strLimit)
            Else
                sbCounterLimit.Append(myNoLimitSetting)
            End If

            Return sbCounterLimit.ToString

        End Function

        ''' <summary>
        ''' Box Limitを表す文字列
        ''' </summary>
        ''' <param name="blnLimitOn"></param>
        ''' <param name="strLimit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String) As String


            Dim sbBoxLimit As New System.Text.StringBuilder

            ' With the limit on, strLimit is returned as given; otherwise the no-limit label is
            ' returned, and strLimit is ignored.
            If blnLimitOn Then
                sbBoxLimit.Append(strLimit)
            Else
                sbBoxLimit.Append(myNoLimitSetting)
            End If

            Return sbBoxLimit.ToString

        End Function

        ''' <summary>
        ''' Returns the fixed no-setting message unchanged.
        ''' </summary>
        Public Function GetNoSettingMessage() As String
            Return myNoSetting
        End Function

        Public Function GetStartRunningMessage() As String
            Return myStartRunning
        End Function

        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String
            ' False gives an empty string, so only enabled functions show the label.
            If blnFunctionEnabled Then
                Return myFunctionEnabled
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' GUI操作仕様書用文字列（BoxAttribute）を取得する
        ''' </summary>
        ''' <param name="strAttribute">値</param>
        ''' <returns>文字列</returns>
        ''' <remarks></remarks>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String

            ' Seven known box attributes; any other value returns an empty string.
            Select Case strAttribute
                Case "Public" : Return myBoxAttributePublic
                Case "Private" : Return myBoxAttributePrivate
                Case "PrivateAndPublic" : Return myBoxAttributePrivateAndPublic
                Case "AllAttribute" : Return myBoxAttributeAllAttribute
                Case "Group" : Return myBoxAttributeGroup
                Case "GroupAndPublic" : Return myBoxAttributeGroupAndPublic
                Case "GroupAndPrivate" : Return myBoxAttributeGroupAndPrivate
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' GUI操作仕様書用文字列（BoxType）を取得する
        ''' </summary>
        ''' <param name="strBoxType">値</param>
        ''' <returns>文字列</returns>
        ''' <remarks></remarks>
        Public Function GetBoxType(ByVal strBoxType As String) As String

            ' Three known box types; any other value returns an empty string.
            Select Case strBoxType
                Case "User" : Return myBoxTypeUser
                Case "Relay" : Return myBoxTypeRelay
                Case "BulletinBoard" : Return myBoxTypeBulletinBoard
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' Function表示し→「る」
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncON() As String
            Get
                Return myFunctionOn
            End Get
        End Property
        ''' <summary>
        ''' Function表示し→「ない」
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncOFF() As String
            Get
                Return myFunctionOff
            End Get
        End Property
        ''' <summary>
        ''' Function表示し→「自動」
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncAUTO() As String
            Get
                Return myFunctionAuto
            End Get
        End Property
        ''' <summary>
        ''' 設定なし
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncNoSetting() As String
            Get
                Return myFunctionNoSetting
            End Get
        End Property
        ''' <summary>
        ''' 設定あり
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncSetting() As String
            Get
                Return myFunctionSetting
            End Get
        End Property
        ''' <summary>
        ''' 有効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property EnabledMessage() As String
            Get
                Return myEnabledMessage
            End Get
        End Property
        ''' <summary>
        ''' 無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DisabledMessage() As String
            Get
                Return myDisabledMessage
            End Get
        End Property
        ''' <summary>
        ''' ON
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property OnMessage() As String
            Get
                Return myOnMessage
            End Get
        End Property
        ''' <summary>
        ''' OFF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property OffMessage() As String
            Get
                Return myOffMessage
            End Get
        End Property
        ''' <summary>
        ''' ConnectEnable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ConnectEnabledMessage() As String
            Get
                Return myConnectEnabled
            End Get
        End Property
        ''' <summary>
        ''' DisConnect
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ConnectDisabledMessage() As String
            Get
                Return myConnectDisabled
            End Get
        End Property
        ''' <summary>
        ''' 管理する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ManageOnMessage() As String
            Get
                Return myManageOn
            End Get
        End Property
        ''' <summary>
        ''' 管理しない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ManageOffMessage() As String
            Get
                Return myManageOff
            End Get
        End Property
        ''' <summary>
        ''' ユーザ名パスワードを使用する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DoUseMessage() As String
            Get
                Return myDoUseMessage
            End Get
        End Property
        ''' <summary>
        ''' ユーザ名パスワードを使用しない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DoNotUseMessage() As String
            Get
                Return myDoNotUseMessage
            End Get
        End Property
        ''' <summary>
        ''' These read-only properties return fixed message fields unchanged and compute nothing.
        ''' </summary>
        Public ReadOnly Property PasswordEnableMessage() As String
            Get
                Return myEnablePassword
            End Get
        End Property
        Public ReadOnly Property PasswordDisableMessage() As String
            Get
                Return myDisablePassword
            End Get
        End Property
        Public ReadOnly Property Disapproval() As String
            Get
                Return myDisapproval
            End Get
        End Property
        Public ReadOnly Property Permission() As String
            Get
                Return myPermission
            End Get
        End Property
        Public ReadOnly Property EncodeMessage() As String
            Get
                Return myEncodeMessage
            End Get
        End Property
        Public ReadOnly Property NotEncodeMessage() As String
            Get
                Return myNotEncodeMessage
            End Get
        End Property
        ''' <summary>
        ''' Sets each ListView column's width from the visible entries of the column collection,
        ''' taken in order; one entry with a negative width takes up whatever space the fixed
        ''' columns leave.
        ''' </summary>
        Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstListView As System.Windows.Forms.ListView)
            Dim intII As Integer
            Dim dblenable As Double                 ''リストビュー範囲
            Dim intTotalWidth As Integer = 0        ''項目幅の合計
            Dim intAutoWidthNo As Integer = -1      ''幅を自動設定するカラムNo
            ' 22 pixels are reserved for the vertical scrollbar, so a ListView 522 wide offers 500
            ' to share out.
            dblenable = lstListView.Size.Width - 22 ''リストビュー範囲(スクロールバー分を引く）
            With lstListView
                ''項目（カラム）が追加されていない場合は、処理を行わない
                If .Columns.Count > 0 Then
                Else
                    Exit Sub
                End If
                ' The array is sized from the ListView's columns, not the collection. More visible
                ' entries than columns would throw IndexOutOfRangeException; fewer leaves the
                ' trailing columns at width 0.
                Dim intWidth(.Columns.Count - 1) As Integer
                Dim intColumnIndex As Integer = 0
                ' Hidden entries neither take a slot nor advance intColumnIndex, so the n-th
                ' visible entry sizes the n-th ListView column.
                For intCount As Integer = 0 To objListColumnCollection.Count - 1
                    With objListColumnCollection(intCount)
                        ''印刷対象の場合
                        If .ColumnVisible Then
                            ''カラムの幅が負の値の場合、自動幅設定
                            If .ColumnWidth < 0 Then
                                ' If several visible entries have negative widths, the last one is
                                ' recorded and gets the remainder, while earlier ones keep width
                                ' 0.
                                intAutoWidthNo = intColumnIndex
                            Else
                                ''自動以外の場合、項目の幅を算出する
                                intWidth(intColumnIndex) = .ColumnWidth
                                intTotalWidth = intTotalWidth + .ColumnWidth
                            End If
                            intColumnIndex = intColumnIndex + 1
                        End If
                    End With
                Next
                ''リストビュー範囲から、他項目（カラム）の幅を引いて、自動処理分の範囲を算出する
                If (intAutoWidthNo <> -1) Then
                    ' The automatic column gets the usable width minus the fixed total, e.g. 500 -
                    ' (150 + 200) = 150.
                    intWidth(intAutoWidthNo) = CInt(dblenable) - intTotalWidth
                    ' The remainder is clamped to at least 70, e.g. fixed columns of 460 in 500
                    ' would leave 40, which becomes 70 even though the columns then overrun the
                    ' view.
                    If intWidth(intAutoWidthNo) <= 70 Then
                        intWidth(intAutoWidthNo) = 70
                    End If
                End If

                ' Widths are applied in column index order, and every column, visible-mapped or
                ' not, is written.
                For intII = 0 To UBound(intWidth)
                    .Columns(intII).Width = intWidth(intII)
                Next

            End With

        End Sub

        ''' <summary>
        ''' Public entry point; GetColumn does the lookup.
        ''' </summary>
        Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection) As Integer
            Return GetColumn(iPos, objListColumnCollection)
        End Function

        Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection) As Integer
            ' For entries ItemNo 5 (visible), 7 (hidden) and 9 (visible), iPos 9 returns 1, iPos 5
            ' returns 0 and iPos 7 returns -1.
            Dim intFind As Integer = -1
            Dim intVisible As Integer = 0
            ' The result is the position among visible columns. Hidden entries are never matched
            ' nor counted, and -1 means no visible entry has this ItemNo.
            For intCount As Integer = 0 To objListColumnCollection.Count - 1
                If objListColumnCollection(intCount).ColumnVisible Then
                    If objListColumnCollection(intCount).ItemNo = iPos Then
                        intFind = intVisible
                        Exit For
                    End If
                    intVisible += 1
                End If
            Next

            Return intFind
        End Function

        Private Sub ClearUpdateCounter()
            ' The loop is bounded by myIsErrorNode but also indexes myIsEditedNode, so that array
            ' must be at least as long.
            For i As Integer = 0 To UBound(myIsErrorNode)
                myIsErrorNode(i) = False
                myIsEditedNode(i) = False
            Next
        End Sub

        ''' <summary>
        ''' デバイスデータよりツリーの編集済状態、登録エラー状態を更新する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub UpdateTree(ByVal objDevice As DataObjectV401.CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False)

            '登録可能か判定する
            Dim enmResisterFlag As Device.Common.CEnumDefine.EEditFlag

            ' Resets every node's error and edited flag before any tree update runs, so no flag
            ' from an earlier pass carries over.
            ClearUpdateCounter()

            ' The auth tree is updated before the address tree, and both run before any open view
            ' is refreshed.
            UpdateAuthTree(objDevice)


            UpdateAddressTree(objDevice)

            '宛先User認証設定を更新する
            If myAbstractMfpView(TreeItem_AddressInfo) IsNot Nothing Then
                ' The address info view is refreshed on every call, but only if it has been
                ' created.
                CType(myAbstractMfpView(TreeItem_AddressInfo), MdiChild.AddressSetting.MfpAddressInfo).DispData()
            End If


            'Trackdata一覧を更新する
            If blnUpdateTrackList Then
                If myAbstractMfpView(TreeItem_TrackSetting) IsNot Nothing Then
                    ' The track list is redrawn only when the caller asks for it and the view
                    ' exists.
                    CType(myAbstractMfpView(TreeItem_TrackSetting), MdiChild.AuthSetting.MfpTrackSetting).DispListView()
                End If
            End If

            'User認証一覧を更新する
            If blnUpdateUserList Then
                If myAbstractMfpView(TreeItem_UserSetting) IsNot Nothing Then
                    ' The user list is redrawn only when the caller asks for it and the view
                    ' exists.
                    CType(myAbstractMfpView(TreeItem_UserSetting), MdiChild.AuthSetting.MfpUserSetting).DispListView()
                End If
            End If
            '管理者パスワードの更新
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Admin).DoLoad Then
                ' enmResisterFlag still holds its enum default here; the value it holds after
                ' UpdateAdminTree feeds the edited and error checks below.
                UpdateAdminTree(enmResisterFlag, objDevice)
            Else
                ' When admin settings are not loaded, the flag is forced to NotRegistered before
                ' the checks.
                enmResisterFlag = EEditFlag.NotRegistered
            End If
            ' Menus are refreshed only after the tree updates above have run.
            myFDeviceView.SetMenuEnabled()

            '管理者設定に編集がある場合
            myAdminSettingEdited = IsAdminSettingEdited(enmResisterFlag)
            ' Both admin results are cached in fields so that later checks can read them without a
            ' flag.
            myAdminSettingOnError = IsAdminSettingError(enmResisterFlag)

            ' An error anywhere disables writing even if there are edits; only an error-free state
            ' with at least one edit enables the write button.
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)
            Else
                If IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                    SetEnabledWriteButton(True)
                Else
                    SetEnabledWriteButton(False)
                End If
            End If

        End Sub
        ''' <summary>
        ''' Repeats only the admin and write-button part of UpdateTree, leaving out the auth and
        ''' address tree updates and the view refreshes.
        ''' </summary>
        Public Sub UpdateTree_Admin(ByVal objDevice As DataObjectV401.CDevice)
            Dim enmResisterFlag As Device.Common.CEnumDefine.EEditFlag

            ' This still clears the flags of every node, including auth and address nodes that
            ' this method does not update again.
            ClearUpdateCounter()

            ' Same admin rule as UpdateTree: the flag is NotRegistered when admin settings are not
            ' loaded.
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Admin).DoLoad Then
                UpdateAdminTree(enmResisterFlag, objDevice)
            Else
                enmResisterFlag = EEditFlag.NotRegistered
            End If
            myFDeviceView.SetMenuEnabled()

            '管理者設定に編集がある場合
            myAdminSettingEdited = IsAdminSettingEdited(enmResisterFlag)
            myAdminSettingOnError = IsAdminSettingError(enmResisterFlag)

            ' Same write-button rule as UpdateTree: any error disables writing, and otherwise an
            ' edit enables it.
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)
            Else
                If IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                    SetEnabledWriteButton(True)
                Else
                    SetEnabledWriteButton(False)
                End If
            End If
        End Sub

    End Class

End Namespace
