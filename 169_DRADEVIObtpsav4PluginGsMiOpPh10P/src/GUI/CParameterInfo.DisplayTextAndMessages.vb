' Turns device setting codes and flags into the display text shown in the settings GUI, using
' message fields held elsewhere in the partial class. Most lookups map a string code or Boolean to
' one message field or array slot and return an empty string for anything unrecognised. Other
' helpers build composite text such as destination descriptions, enabled-function lists and
' counter/limit summaries. Shared and instance helpers size list-view columns and map item numbers
' to visible column positions. UpdateTree and UpdateTree_Admin reset node flags, rebuild trees,
' redraw views and then set the write button from the error and edit state.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AuthSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl

Namespace GUI
  Partial Public Class CParameterInfo
        
#Region "IsSensUpdate"
		' DeviceManagement情報セット

#End Region

        ''' <summary>
        ''' The cover-duplex flag is checked first, so when both flags are True the cover-duplex
        ''' text wins over the both-side text; the one-side text is the fallback only when neither
        ''' flag is set.
        ''' </summary>
        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String
            If blnCoverDuplex = True Then
                Return myCoverDuplex
            End If
            '2周目：有効場合両面
            If blnDuplex = True Then
                Return myBothSide
            End If
            Return myOneSide
        End Function

        ''' <summary>特殊原稿名を取得</summary>
        ''' <param name="strSpecialOrigin"></param>
        ''' <returns></returns>
        ''' <remarks>Added 2007.05.30 #1086</remarks>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String
            ' Only the two listed codes map to text; any other code, including Nothing or an empty
            ' string, yields an empty string, so the caller shows a blank value.
            Select Case strSpecialOrigin
                Case "None"
                    Return mySpecialOriginNone
                Case "MixedOrigin"
                    Return mySpecialOriginMixed
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>検索キーを取得</summary>
        ''' <returns></returns>
        ''' <remarks>Added by  2007.11.16</remarks>
        Public Function GetSearchKey(ByVal strSearchKey As String) As String
            ' Each key code maps to one slot of mySearchKey; the first ten use literal indexes and
            ' the rest use indexes taken from TreeItem_ constants, so changing those constants
            ' also changes which search-key text appears here. Unmatched codes leave the Select
            ' and reach the String.Empty return.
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
                Case "NoSetting" : Return mySearchKey(TreeItem_SecurityRoot)
                Case Else
            End Select
            Return String.Empty
        End Function

        ''' <summary>ｲﾝﾃﾞｯｸｽからSendMode名へ変換(SpeedDial)</summary>
        ''' <returns></returns>
        ''' <remarks>Added by  2007.05.30</remarks>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
            ' GetSendModeName reads blnEntry only for the ProgramKey type, so the True passed here
            ' has no effect on the result.
            Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True) '未使用インデックスダミー指定
        End Function

        ''' <summary>ｲﾝﾃﾞｯｸｽからSendMode名へ変換</summary>
        ''' <returns></returns>
        ''' <remarks>Added by  2007.05.30</remarks>
        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
            ' Program-key entries differ from speed-dial ones only for the "None" code, where
            ' blnEntry decides between slot 0 and the TreeItem_ProgramKeySetting slot.
            Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)
        End Function

        ''' <summary>ｲﾝﾃﾞｯｸｽからSendMode名へ変換</summary>
        ''' <returns></returns>
        ''' <remarks>Added by  2007.05.30</remarks>
        Public Function GetSendModeName(ByVal strSendMode As String, _
                                        ByVal enmAbbrType As AbbrType, _
                                        ByVal blnEntry As Boolean) As String

            ' Every send-mode code maps to a fixed mySendModeString slot except "None", whose slot
            ' depends on the abbreviation type and entry flag; for example, "None" with SpeedDial
            ' gives the TreeItem_ProgramKeySetting slot whatever blnEntry is, while ProgramKey
            ' with blnEntry True gives slot 0.
            Select Case strSendMode
                Case ("None")
                    ' If enmAbbrType is neither SpeedDial nor ProgramKey, no inner branch returns
                    ' and control drops through to the String.Empty return at the end.
                    Select Case enmAbbrType
                        Case AbbrType.SpeedDial
                            Return mySendModeString(TreeItem_ProgramKeySetting)
                        Case AbbrType.ProgramKey
                            If blnEntry = True Then
                                Return mySendModeString(0)
                            Else
                                Return mySendModeString(TreeItem_ProgramKeySetting)
                            End If
                    End Select
                Case ("Email") : Return mySendModeString(1)
                Case ("Smb") : Return mySendModeString(2)
                Case ("Box") : Return mySendModeString(3)
                Case ("Ifax") : Return mySendModeString(4)
                Case ("Fax") : Return mySendModeString(5)
                Case ("Abbr") : Return mySendModeString(6)
                Case ("GroupAbbr") : Return mySendModeString(7)
                Case ("UniversalSend") : Return mySendModeString(8)
                Case ("Ftp") : Return mySendModeString(9)
                ' Beyond slot 9 the indexes come from TreeItem_ constants, the same ones
                ' GetSearchKey uses, so both arrays depend on those constant values.
                Case ("SipFax") : Return mySendModeString(TreeItem_TitleSetting)
                Case ("IPAddressFax") : Return mySendModeString(TreeItem_TextSetting)
                Case ("WebDav") : Return mySendModeString(TreeItem_PrefixSetting)
                Case Else

            End Select
            Return String.Empty
        End Function

        ''' <summary>機種を取得(Group) </summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.05.31 #1073 施策13</remarks>
        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String
            ' Uses the same mapping onto myTargetModelString as GetTargetModelName; only
            ' "Monochrome" and "Color" produce text, and other device types give an empty string.
            Select Case strDeviceType
                Case ("Monochrome") : Return myTargetModelString(0)
                Case ("Color") : Return myTargetModelString(1)
                Case Else
            End Select
            Return String.Empty
        End Function

        ''' <summary>機種を取得 </summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.05.31 #1073 施策13</remarks>
        Public Function GetTargetModelName(ByVal strDeviceType As String) As String
            Select Case strDeviceType
                Case ("Monochrome") : Return myTargetModelString(0)
                Case ("Color") : Return myTargetModelString(1)
                Case Else
            End Select
            Return String.Empty
        End Function

        ''' <summary>機能名を取得 </summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.05.31 #1073 施策13</remarks>
        Public Function GetSendGroupName(ByVal strSendGroup As String) As String
            ' Three group codes map onto mySendGroupString slots 0 to 2; anything else returns
            ' String.Empty.
            Select Case strSendGroup
                Case ("Scan") : Return mySendGroupString(0)
                Case ("Fax") : Return mySendGroupString(1)
                Case ("DoNotCare") : Return mySendGroupString(2)
                Case Else
            End Select
            Return String.Empty
        End Function

        ''' <summary>宛先を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.06.05 #1111</remarks>
        Public Function GetAddressPhone(ByVal objAddressInfo As CAddressInfo, _
                                        Optional ByVal objAbbrCollection As CAbbrCollection = Nothing, _
                                        Optional ByVal objGroupAbbrCollection As CGroupAbbrCollection = Nothing) As String

            ' Reads only the sub-object that matches the address's send mode to build its
            ' destination text; objAddressInfo must not be Nothing because SendMode is read
            ' unconditionally.
            Select Case objAddressInfo.SendMode
                Case ("Email") : Return objAddressInfo.EmailMode.ToInfo
                Case ("Smb") : Return objAddressInfo.SmbMode.Host
                Case ("Box")
                    ' A blank BoxID shows the box name alone; otherwise the text is ID and name
                    ' joined by a colon, e.g. BoxID "0003" with Name "Sales" gives "0003:Sales".
                    If objAddressInfo.BoxMode.BoxID = "" Then
                        Return objAddressInfo.BoxMode.Name
                    Else
                        Dim strAddress As New StringBuilder
                        strAddress.Append(objAddressInfo.BoxMode.BoxID)
                        strAddress.Append(":")
                        strAddress.Append(objAddressInfo.BoxMode.Name)
                        Return strAddress.ToString
                    End If
                Case ("Ifax") : Return objAddressInfo.IfaxMode.ToInfo
                Case ("Fax") : Return objAddressInfo.FaxMode.PhoneNumber
                Case ("Abbr")
                    ' A non-numeric AbbrNo yields an empty string. Otherwise the text starts as
                    ' the display number, and the optional collection is scanned for the first
                    ' entry with the same display number; on a match, a colon and that entry's
                    ' name are appended. For example, "012" with a matching entry named "Office"
                    ' gives "012:Office", while no collection or no match leaves just "012".
                    If IsNumeric(objAddressInfo.AbbrNo) = True Then
                        Dim strAddress As New StringBuilder
                        strAddress.Append(objAddressInfo.DispAbbrNo)

                        If objAbbrCollection Is Nothing = False Then
                            With objAbbrCollection
                                For intCnt As Integer = 0 To (.Count - 1)
                                    ' The comparison reads strAddress, which holds only the
                                    ' display number until a match is found; Exit For ensures the
                                    ' name is appended at most once.
                                    If .Item(intCnt).DispAbbrNo = strAddress.ToString Then
                                        strAddress.Append(":")
                                        strAddress.Append(.Item(intCnt).Name)
                                        Exit For
                                    End If
                                Next

                            End With
                        End If

                        Return strAddress.ToString
                    Else
                        Return ""
                    End If

                Case ("GroupAbbr")
                    ' Group abbreviations follow the same rule as single abbreviations, checking
                    ' GroupAbbrNo for a number and matching against DispGroupAbbrNo in the group
                    ' collection.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) = True Then
                        Dim strAddress As New StringBuilder
                        strAddress.Append(objAddressInfo.DispGroupAbbrNo)

                        If objGroupAbbrCollection Is Nothing = False Then
                            With objGroupAbbrCollection
                                For intCnt As Integer = 0 To (.Count - 1)
                                    If .Item(intCnt).DispGroupAbbrNo = strAddress.ToString Then
                                        strAddress.Append(":")
                                        strAddress.Append(.Item(intCnt).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If

                        Return strAddress.ToString
                    Else
                        Return ""
                    End If

                ' UniversalSend, None and empty send modes have no destination text, and unknown
                ' modes also end at the String.Empty return.
                Case ("UniversalSend") : Return ""
                Case ("Ftp") : Return objAddressInfo.FtpServerMode.Address
                Case ("None") : Return ""
                Case ("") : Return ""
                Case ("SipFax") : Return objAddressInfo.SipFaxMode.PhoneNumber
                Case ("IPAddressFax") : Return objAddressInfo.IPAddressFaxMode.Host
                Case ("WebDav") : Return objAddressInfo.WebDavMode.Address
                Case Else

            End Select
            Return String.Empty
        End Function

        ''' <summary>使用状態を取得(Group用) </summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.06.07 #1135</remarks>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String
            ' A False flag gives an empty string rather than a negative label, so unused groups
            ' show a blank cell.
            If bolWellUse = True Then
                Return myWellUse
            End If
            Return ""
        End Function

        ''' <summary> 「すべて有効」を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2008.01.21</remarks>
        Public Function GetAllEnabledMessage() As String
            Return myAllEnabled
        End Function

        ''' <summary>Track印刷許可の設定内容を取得する</summary>
        ''' <param name="objTrackSetting"></param>
        ''' <returns></returns>
        ''' <remarks>Added by 2008.01.24</remarks>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As CTrackSetting) As String
            Dim strRtn As New StringBuilder
            strRtn.Append(myAllEnabled)

            Return strRtn.ToString
        End Function

        ''' <summary>ユーザー認証許可の設定内容を取得する</summary>
        ''' <param name="objAuthUserSetting"></param>
        ''' <returns></returns>
        ''' <remarks>Added by 2008.01.24</remarks>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As CAuthUserSetting) As String
            Dim strRtn As New StringBuilder
            With objAuthUserSetting
                ' When all seven function limits are enabled, the result is the single "all
                ' enabled" text. Otherwise the enabled functions are listed in a fixed order:
                ' copy, scan, fax send, box, print, print send, scan to USB.
                If .FunctionLimit.IsEnableCopy = True AndAlso _
                    .FunctionLimit.IsEnableScan = True AndAlso _
                    .FunctionLimit.IsEnableFaxSend = True AndAlso _
                    .FunctionLimit.IsEnableBox = True AndAlso _
                    .FunctionLimit.IsEnablePrint = True AndAlso _
                    .FunctionLimit.IsEnablePrintSend = True AndAlso _
                    .FunctionLimit.IsEnableScanToUsb = True Then
                    strRtn.Append(myAllEnabled)
                Else
                    If .FunctionLimit.IsEnableCopy = True Then
                        ' A ", " separator is added only when text already exists, so enabling
                        ' just copy and print gives "<copy>, <print>", and enabling nothing gives
                        ' an empty string.
                        If strRtn.ToString <> "" Then strRtn.Append(", ")
                        strRtn.Append(myEnableCopy)
                    End If
                    If .FunctionLimit.IsEnableScan = True Then
                        If strRtn.ToString <> "" Then strRtn.Append(", ")
                        strRtn.Append(myEnableScan)
                    End If
                    If .FunctionLimit.IsEnableFaxSend = True Then
                        If strRtn.ToString <> "" Then strRtn.Append(", ")
                        strRtn.Append(myEnableFaxSend)
                    End If
                    If .FunctionLimit.IsEnableBox = True Then
                        If strRtn.ToString <> "" Then strRtn.Append(", ")
                        strRtn.Append(myEnableBox)
                    End If
                    If .FunctionLimit.IsEnablePrint = True Then
                        If strRtn.ToString <> "" Then strRtn.Append(", ")
                        strRtn.Append(myEnablePrint)
                    End If
                    If .FunctionLimit.IsEnablePrintSend = True Then
                        If strRtn.ToString <> "" Then strRtn.Append(", ")
                        strRtn.Append(myEnablePrintSend)
                    End If
                    If .FunctionLimit.IsEnableScanToUsb = True Then
                        If strRtn.ToString <> "" Then strRtn.Append(", ")
                        strRtn.Append(myEnableScanToUSB)
                    End If
                End If
            End With

            Return strRtn.ToString
        End Function

        ''' <summary>Tracking設定(制限管理する)の設定内容を取得する</summary>
        ''' <param name="objTotalPrint"></param>
        ''' <param name="objColorPrint"></param>
        ''' <param name="objBwPrint"></param>
        ''' <returns></returns>
        ''' <remarks>Added by 2008.01.24</remarks>
        Public Function GetLimitManage(ByVal objTotalPrint As CTotalPrint, _
                                       ByVal objColorPrint As CColorPrint, _
                                       ByVal objBwPrint As CBwPrint) As String

            Dim strRtn As New StringBuilder
            ' The total limit takes precedence: when it is on, the colour and black-and-white
            ' limits are not shown even if they are on. Otherwise each limit that is on is
            ' appended as label:limit, so colour 500 and black-and-white 1000 give "<colour>:500,
            ' <bw>:1000", and none on gives "".
            If objTotalPrint.IsLimitOn Then
                strRtn.Append(myTotalLimit)
                strRtn.Append(":")
                strRtn.Append(objTotalPrint.Limit.ToString)
            Else
                If objColorPrint.IsLimitOn Then
                    strRtn.Append(myColorLimit)
                    strRtn.Append(":")
                    strRtn.Append(objColorPrint.Limit.ToString)
                End If
                If objBwPrint.IsLimitOn Then
                    ' The separator appears only when the colour part was written first.
                    If strRtn.ToString <> "" Then strRtn.Append(", ")
                    strRtn.Append(myBwLimit)
                    strRtn.Append(":")
                    strRtn.Append(objBwPrint.Limit.ToString)
                End If
            End If
            Return strRtn.ToString
        End Function

        ''' <summary>カウンター/制限(合計枚数)を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.06.12 #1236</remarks>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, _
                                        ByVal strLimit As String, _
                                        ByVal strCounter As String) As String

            ' The result is always counter, " / ", then either the limit or the no-limit text; for
            ' example, counter "120" with the limit on at "500" gives "120 / 500". strLimit is
            ' ignored when the limit is off.
            Dim strReturn As New StringBuilder
            strReturn.Append(strCounter)
            strReturn.Append(" / ")

            If blnLimitOn = True Then
                strReturn.Append(strLimit)
            Else
                strReturn.Append(myNoLimitSetting)
            End If

            Return strReturn.ToString
        End Function

        ''' <summary>カウンター/制限(Box)を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.06.12 #1236</remarks>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, _
                                        ByVal strLimit As String) As String

            Dim strReturn As New StringBuilder
            ' This box variant has no counter part and returns only the limit or the no-limit
            ' text.
            If blnLimitOn = True Then
                strReturn.Append(strLimit)
            Else
                strReturn.Append(myNoLimitSetting)
            End If
            Return strReturn.ToString
        End Function


        ''' <summary>LimitManage 「設定なし」を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.06.20 #1276</remarks>
        Public Function GetNoSettingMessage() As String

            Return myNoSetting
        End Function

        Public Function GetStartRunningMessage() As String
            Return myStartRunning
        End Function

        ''' <summary>有効状態名を取得 </summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.06.05 #1105</remarks>
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String

            ' As in GetWellUse, False returns an empty string rather than a "disabled" label.
            If blnFunctionEnabled = True Then
                Return myFunctionEnabled
            End If
            Return ""
        End Function

        ''' <summary>公開種類を取得 </summary>
        ''' <returns></returns>
        ''' <remarks>Added 2007.06.05 #1105</remarks>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String
            ' Seven attribute codes each map to their own message field; any other code gives
            ' String.Empty.
            Select Case strAttribute
                Case ("Public") : Return myBoxAttributePublic
                Case ("Private") : Return myBoxAttributePrivate
                Case ("PrivateAndPublic") : Return myBoxAttributePrivateAndPublic
                Case ("AllAttribute") : Return myBoxAttributeAllAttribute
                Case ("Group") : Return myBoxAttributeGroup
                Case ("GroupAndPublic") : Return myBoxAttributeGroupAndPublic
                Case ("GroupAndPrivate") : Return myBoxAttributeGroupAndPrivate
                Case Else
            End Select
            Return String.Empty
        End Function

        ''' <summary>種類を取得</summary>
        ''' <returns></returns>
        ''' <remarks>Added by  2008.04.16</remarks>
        Public Function GetBoxType(ByVal strBoxType As String) As String
            ' Only the three box-type codes produce text; other codes return String.Empty.
            Select Case strBoxType
                Case ("User") : Return myBoxTypeUser
                Case ("Relay") : Return myBoxTypeRelay
                Case ("BulletinBoard") : Return myBoxTypeBulletinBoard
                Case Else
            End Select
            Return String.Empty
        End Function


        ''' <summary>「On」を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.07.02 #1338</remarks>
        Public ReadOnly Property MsgFuncON() As String
            Get
                ' The read-only properties from here on only expose message fields of this class,
                ' so callers get the display text without touching the fields directly.
                Return myFunctionOn
            End Get
        End Property

        ''' <summary>「OFF」を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.07.02 #1338</remarks>
        Public ReadOnly Property MsgFuncOFF() As String
            Get
                Return myFunctionOff
            End Get
        End Property

        ''' <summary>「Auto」を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.07.02 #1338</remarks>
        Public ReadOnly Property MsgFuncAUTO() As String
            Get
                Return myFunctionAuto
            End Get
        End Property

        ''' <summary>「設定なし」を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.07.02 #1338</remarks>
        Public ReadOnly Property MsgFuncNoSetting() As String
            Get
                Return myFunctionNoSetting
            End Get
        End Property

		Public ReadOnly Property MsgFuncSetting() As String
			Get
				Return myFunctionSetting
			End Get
		End Property

        ''' <summary>「有効」を返す</summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.07.02 #1338</remarks>
        Public ReadOnly Property EnabledMessage() As String
            Get
                Return myEnabledMessage
            End Get
        End Property

        ''' <summary>EnabledMessage Message:無効 </summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.07.02 #1338</remarks>
        Public ReadOnly Property DisabledMessage() As String
            Get
                Return myDisabledMessage
            End Get
        End Property

        ''' <summary>EnabledMessage Message:ＯＮ </summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.07.02 #1338</remarks>
        Public ReadOnly Property OnMessage() As String
            Get
                Return myOnMessage
            End Get
        End Property

        ''' <summary>EnabledMessage Message:ＯＦＦ </summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.07.02 #1338</remarks>
        Public ReadOnly Property OffMessage() As String
            Get
                Return myOffMessage
            End Get
        End Property

        ''' <summary>ConnectEnabledMessage Message:接続可能 </summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.06.12</remarks>
        Public ReadOnly Property ConnectEnabledMessage() As String
            Get
                Return myConnectEnabled
            End Get
        End Property

        ''' <summary>ConnectEnabledMessage Message:接続不可 </summary>
        ''' <returns></returns>
        ''' <remarks>Added by 2007.06.12</remarks>
        Public ReadOnly Property ConnectDisabledMessage() As String
            Get
                Return myConnectDisabled
            End Get
        End Property


        '## 2007.07.06 Mod ----------------------------------- 
        ''' <summary>管理する(パスコピー) </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property ManageOnMessage() As String
            Get
                Return myManageOn
            End Get
        End Property

        ''' <summary>管理しない(パスコピー) </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property ManageOffMessage() As String
            Get
                Return myManageOff
            End Get
        End Property


        ''' <summary>使用する(隔離印刷) </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property DoUseMessage() As String
            Get
                Return myDoUseMessage
            End Get
        End Property

        ''' <summary>しない(隔離印刷) </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property DoNotUseMessage() As String
            Get
                Return myDoNotUseMessage
            End Get
        End Property


        ''' <summary>使用する(パスワード) </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property PasswordEnableMessage() As String
            Get
                Return myEnablePassword
            End Get
        End Property

        ''' <summary>管理しない(パスワード) </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property PasswordDisableMessage() As String
            Get
                Return myDisablePassword
            End Get
        End Property

        '2007.07.06 追加 Start
        ''' <summary>"却下" </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Disapproval() As String
            Get
                Return myDisapproval
            End Get
        End Property

        ''' <summary>"承認" </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Permission() As String
            Get
                Return myPermission
            End Get
        End Property
        '2007.07.06 追加 End


        ''' <summary>暗号化あり </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property EncodeMessage() As String
            Get
                Return myEncodeMessage
            End Get
        End Property

        ''' <summary>暗号化なし </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property NotEncodeMessage() As String
            Get
                Return myNotEncodeMessage
            End Get
        End Property

        '## 2007.07.06 Mod End -----------------------------------------------



        ''' <summary>ﾘｽﾄﾋﾞｭｰのｻｲｽﾞを変更する </summary>
        ''' <remarks></remarks>
        Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As CListView.CListColumnCollection, _
                                            ByVal lstListView As ListView)

            'ﾘｽﾄﾋﾞｭｰサイズ変更
            Dim iWidth As Double = lstListView.Size.Width - 22
            ' iWidth above is the list-view width less a fixed 22 allowance; intTotalWidth sums
            ' the fixed widths of visible columns, and the remainder goes to the one flexible
            ' column.
            Dim intTotalWidth As Integer
            Dim intCnt As Integer
            Dim intPos As Integer
            Dim iTargetColumnWidth As Integer()
            Dim iTargetCnt As Integer

            With lstListView
                ' With no ListView columns, nothing is resized. The width array is sized by the
                ' ListView column count and filled in visible order, because each visible
                ' collection entry takes the next slot and hidden entries take none. Unfilled
                ' slots stay 0, and those columns are set to zero width. The number of visible
                ' entries must not exceed the column count, or the array index goes out of range.
                If .Columns.Count > 0 Then
                    intCnt = -1
                    ReDim iTargetColumnWidth(.Columns.Count - 1)
                    iTargetCnt = 0
                    For intPos = 0 To objListColumnCollection.Count - 1
                        With objListColumnCollection.Item(intPos)
                            If .ColumnVisible Then

                                ' A negative ColumnWidth marks the flexible column, and only its
                                ' slot index is recorded; if several entries are negative, the
                                ' last one wins and the earlier ones keep width 0.
                                If .ColumnWidth < 0 Then
                                    intCnt = iTargetCnt
                                Else
                                    iTargetColumnWidth(iTargetCnt) = .ColumnWidth
                                    intTotalWidth = intTotalWidth + .ColumnWidth
                                End If
                                iTargetCnt += 1
                            End If
                        End With
                    Next

                    If intCnt <> -1 Then
                        ' For example, a width of 522 gives an iWidth of 500; visible widths of
                        ' 100, -1 and 150 total 250, so the flexible column gets 250. If the fixed
                        ' widths total 460, the remainder of 40 is raised to the 70 minimum, and
                        ' the columns together exceed the available width.
                        iTargetColumnWidth(intCnt) = CInt(iWidth) - intTotalWidth
                        If iTargetColumnWidth(intCnt) <= 70 Then
                            iTargetColumnWidth(intCnt) = 70
                        End If
                    End If

                    ' Widths are applied by ListView column position, so the collection's visible
                    ' order must match the ListView's column order.
                    For intPos = 0 To UBound(iTargetColumnWidth)
                        .Columns(intPos).Width = iTargetColumnWidth(intPos)
                    Next
                End If
            End With 'lstListView
        End Sub

        ''' <summary>
        ''' 詳細表示での指定された行番号に対する列を返す
        ''' </summary>
        ''' <param name="iPos"></param>
        ''' <returns></returns>
        Public Function GetFindColumn(ByVal iPos As Integer, _
                        ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer
            '表示されているものから検索
            Return GetColumn(iPos, objListColumnCollection)

        End Function

        ''' <summary>
        ''' 詳細表示での指定された行番号に対する列を返す
        ''' </summary>
        ''' <param name="iPos"></param>
        ''' <returns></returns>
        Private Function GetColumn(ByVal iPos As Integer, _
                        ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer

            ' Returns the visible position of the first visible column whose ItemNo equals iPos.
            ' Returns -1 when no visible column matches, including when only a hidden one does.
            Dim iColumn As Integer = -1
            ' iVisible counts only the visible entries before the match, turning a collection
            ' position into a ListView column index; for example, with ItemNo 1 visible, 2 hidden
            ' and 3 visible, iPos 3 gives 1.
            Dim iVisible As Integer = 0

            For intCnt As Integer = 0 To objListColumnCollection.Count - 1
                With objListColumnCollection.Item(intCnt)
                    If .ColumnVisible Then
                        If .ItemNo = iPos Then
                            iColumn = iVisible
                            Exit For
                        End If
                        iVisible += 1
                    End If
                End With
            Next
            Return iColumn
        End Function

        ''' <summary>
        ''' 変更・エラー・編集中ノードを元に戻す
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ClearUpdateCounter()
            ' Both flag arrays are indexed up to the upper bound of myIsErrorNode, so
            ' myIsEditedNode must be at least as long.
            For intCnt As Integer = 0 To UBound(myIsErrorNode)
                myIsErrorNode(intCnt) = False
                myIsEditedNode(intCnt) = False
            Next
        End Sub

        ''' <summary>
        ''' Resets the node flags first, then rebuilds the authentication and address trees, redraws
        ''' the views, and rebuilds the admin tree only when admin configuration loading is switched
        ''' on. The admin properties and write button are recalculated last, after all trees have
        ''' been rebuilt.
        ''' </summary>
        Public Sub UpdateTree(ByVal objDevice As CDevice, _
                              Optional ByVal blnUpdateTrackList As Boolean = False, _
                              Optional ByVal blnUpdateUserList As Boolean = False)

            '変更・エラー・編集中ノードを元に戻す
            ClearUpdateCounter()

            '認証系ツリー更新
            Me.UpdateAuthTree(objDevice)

            '宛先系ツリー更新
            Me.UpdateAddressTree(objDevice)

            '宛先設定画面再描画
            If Me.myAbstractMfpView(7) IsNot Nothing Then
                ' Slot 7 is cast to MfpAddressInfo and redrawn on every call, whereas slots 5 and
                ' 6 are redrawn only when their flags are True; a slot holding a different view
                ' type would make DirectCast throw InvalidCastException.
                DirectCast(Me.myAbstractMfpView(7), MfpAddressInfo).DispData()
            End If

            'トラック設定画面再描画
            If blnUpdateTrackList Then
                If Me.myAbstractMfpView(5) IsNot Nothing Then
                    DirectCast(Me.myAbstractMfpView(5), MfpTrackSetting).DispListView()
                End If
            End If

            'ユーザー設定画面再描画
            If blnUpdateUserList Then
                If Me.myAbstractMfpView(6) IsNot Nothing Then
                    DirectCast(Me.myAbstractMfpView(6), MfpUserSetting).DispListView()
                End If
            End If

            '管理者系ツリー更新
            Dim objEditFolag As EEditFlag
            '管理者設定はチェックを入れていない時には、ツリーの作成を行わない
            If Me.myDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetAdminConfiguration).DoLoad Then
                ' The flag starts at the enum's default value when handed to UpdateAdminTree; when
                ' admin configuration is not loaded, it is set to Registered instead, and either
                ' way it feeds IsAdminSettingEdited and IsAdminSettingError below.
                Me.UpdateAdminTree(objEditFolag, objDevice)
            Else
                objEditFolag = EEditFlag.Registered
            End If

            'ﾒﾆｭｰの使用可不可設定
            myFDeviceView.SetMenuEnabled()

            '管理者設定プロパティ設定（全てでなくどれか1つ）
            Me.myAdminSettingEdited = IsAdminSettingEdited(objEditFolag)
            Me.myAdminSettingOnError = IsAdminSettingError(objEditFolag)

            ' Errors override edits: any error keeps the write button disabled even if something
            ' was edited, and only an error-free state with at least one edit enables it.
            If (IsAuthSettingError()) OrElse (IsAddressSettingError()) OrElse (Me.myAdminSettingOnError) Then
                '変更可能状態、1つでもｴﾗｰ 書き込みﾎﾞﾀﾝを使用不可
                SetEnabledWriteButton(False)
            ElseIf (IsAuthSettingEdited()) OrElse (IsAddressSettingEdited()) OrElse (myAdminSettingEdited) Then
                SetEnabledWriteButton(True)
            Else
                '編集なし、ﾎﾞﾀﾝ使用不可
                SetEnabledWriteButton(False)
            End If

        End Sub

        ''' <summary>
        ''' Repeats the admin part of UpdateTree without rebuilding the authentication and address
        ''' trees or redrawing any views, but the write-button decision still checks their error and
        ''' edit state.
        ''' </summary>
        Public Sub UpdateTree_Admin(ByVal objDevice As CDevice)

            Dim objEditFlag As EEditFlag

            '変更・エラー・編集中ノードを元に戻す
            ClearUpdateCounter()

            '管理者系ツリー更新
            '管理者設定はチェックを入れていない時には、ツリーの作成を行わない
            If Me.myDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetAdminConfiguration).DoLoad Then
                Me.UpdateAdminTree(objEditFlag, objDevice)
            Else
                objEditFlag = EEditFlag.Registered
            End If

            'ﾒﾆｭｰの使用可不可設定
            myFDeviceView.SetMenuEnabled()

            '管理者設定プロパティ設定（全てでなくどれか1つ）
            Me.myAdminSettingEdited = IsAdminSettingEdited(objEditFlag)
            Me.myAdminSettingOnError = IsAdminSettingError(objEditFlag)

            ' The same precedence as in UpdateTree applies: an error in any area disables the
            ' button before edits are considered.
            If (IsAuthSettingError()) OrElse (IsAddressSettingError()) OrElse (Me.myAdminSettingOnError) Then
                '変更可能状態、1つでもｴﾗｰ 書き込みﾎﾞﾀﾝを使用不可
                SetEnabledWriteButton(False)
            ElseIf (IsAuthSettingEdited()) OrElse (IsAddressSettingEdited()) OrElse (myAdminSettingEdited) Then
                SetEnabledWriteButton(True)
            Else
                '編集なし、ﾎﾞﾀﾝ使用不可
                SetEnabledWriteButton(False)
            End If
        End Sub

    End Class
End Namespace
