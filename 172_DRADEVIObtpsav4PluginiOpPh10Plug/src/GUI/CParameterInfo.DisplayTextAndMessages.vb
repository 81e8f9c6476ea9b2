' Maps device-setting enum names and data objects from the DataObjectV40 layer to the localized
' display strings held in this class's my… fields, and keeps the device view in step after device
' data is reloaded. Most getters take an enum value as a string and pick an entry from a string
' array or a single message field, returning an empty string for values they don't know. The list
' builders (GetTrackPrintEnabled, GetUserPrintEnabled, GetLimitManage) join the enabled items with
' ", " in a fixed order, or return a single "all enabled" or total-limit text instead.
' ChangeListViewSize and GetColumn work on the same CListColumnCollection, in which only visible
' columns take a ListView position. UpdateTree and UpdateTree_Admin clear the per-node flags,
' rebuild the trees and any views already created, then set the write button from the combined
' error and edited state.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AuthSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl

#End Region

Namespace GUI

    Partial Public Class CParameterInfo

        '-'09/06/02 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' SearchKey文字列を取得するメソッド
        ''' </summary>
        ''' <param name="strSearchKey">SearchKeyのenumの文字列</param>
        ''' <returns>enumの表示文字列</returns>
        ''' <remarks></remarks>
        Public Function GetSearchKey(ByVal strSearchKey As String) As String

            ' The enum name is matched as plain text against fixed literals. The first ten keys
            ' use indexes 0 to 9 of mySearchKey, and the rest use the index held by a TreeItem_
            ' constant, so mySearchKey must be long enough for every one of those indexes.
            Select Case strSearchKey
                Case "Aa"
                    Return mySearchKey(0)
                Case "Ka"
                    Return mySearchKey(1)
                Case "Sa"
                    Return mySearchKey(2)
                Case "Ta"
                    Return mySearchKey(3)
                Case "Na"
                    Return mySearchKey(4)
                Case "Ha"
                    Return mySearchKey(5)
                Case "Ma"
                    Return mySearchKey(6)
                Case "Ya"
                    Return mySearchKey(7)
                Case "RaWa"
                    Return mySearchKey(8)
                Case "Ascii"
                    Return mySearchKey(9)
                Case "Abc"
                    Return mySearchKey(TreeItem_ProgramKeySetting)
                Case "Def"
                    Return mySearchKey(TreeItem_TitleSetting)
                Case "Ghi"
                    Return mySearchKey(TreeItem_TextSetting)
                Case "Jkl"
                    Return mySearchKey(TreeItem_PrefixSetting)
                Case "Mno"
                    Return mySearchKey(TreeItem_BoxInfo)
                Case "Pqrs"
                    Return mySearchKey(TreeItem_AdminSetting)
                Case "Tuv"
                    Return mySearchKey(TreeItem_OnLineSupport)
                Case "Wxyz"
                    Return mySearchKey(TreeItem_Scan)
                ' Visual Basic runs only the first Case that matches, so "Other" always resolves
                ' through TreeItem_FaxRoot.
                Case "Other"
                    Return mySearchKey(TreeItem_FaxRoot)
                Case "Other"
                    Return mySearchKey(TreeItem_FaxMultiLine)
                ' NO_SETTING is compared by its string value, in the same way as the literals
                ' above.
                Case NO_SETTING
                    Return mySearchKey(TreeItem_SecurityRoot)
                ' Unknown names, including Nothing and the empty string, give an empty display
                ' string instead of an error.
                Case Else
                    Return ""
            End Select

        End Function
        '-'09/06/02 -------------------------------------------------------------------------<<<<

        '-'09/06/23 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' SendMode文字列を取得するメソッド（ｱﾄﾞﾚｽ帳用）
        ''' </summary>
        ''' <param name="strSendMode">SendModeのenumの文字列</param>
        ''' <returns>enumの表示文字列</returns>
        ''' <remarks></remarks>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String

            ' For SpeedDial, GetSendModeName never reads blnEntry, so the True passed here has no
            ' effect on the result.
            Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True)

        End Function
        '-'09/06/23 -------------------------------------------------------------------------<<<<

        '-'09/06/23 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' SendMode文字列を取得するメソッド（Program Key情報用）
        ''' </summary>
        ''' <param name="strSendMode">SendModeのenumの文字列</param>
        ''' <returns>enumの表示文字列</returns>
        ''' <remarks></remarks>
        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String

            ' The caller's blnEntry is passed through, and it changes the result only when the
            ' send mode is "None".
            Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)

        End Function
        '-'09/06/23 -------------------------------------------------------------------------<<<<

        '-'09/03/03 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' SendMode文字列を取得するメソッド
        ''' </summary>
        ''' <param name="strSendMode">SendModeのenumの文字列</param>
        ''' <param name="blnEntry">エントリキーのラベル名/タイトル名かどうか</param>
        ''' <returns>enumの表示文字列</returns>
        ''' <remarks></remarks>
        Public Function GetSendModeName(ByVal strSendMode As String, _
                                        ByVal enmAbbrType As AbbrType, _
                                        ByVal blnEntry As Boolean) As String

            ' Only "None" depends on the address-book type. Every other mode maps to a fixed
            ' mySendModeString index whatever enmAbbrType and blnEntry are.
            Select Case strSendMode
                Case "None"
                    ' For "None", SpeedDial always uses the TreeItem_ProgramKeySetting index,
                    ' ProgramKey chooses by blnEntry, and any other AbbrType gives "".
                    Select Case enmAbbrType
                        Case AbbrType.SpeedDial
                            Return mySendModeString(TreeItem_ProgramKeySetting)
                        Case AbbrType.ProgramKey
                            ' An entry key's label or title uses index 0, and a non-entry program
                            ' key falls back to the same text as SpeedDial.
                            If blnEntry Then
                                Return mySendModeString(0)
                            Else
                                Return mySendModeString(TreeItem_ProgramKeySetting)
                            End If
                        Case Else
                            Return ""
                    End Select
                ' Indexes 1 to 9 follow the order of the cases, and the last three modes use
                ' TreeItem_ constants as indexes, as in GetSearchKey.
                Case "Email"
                    Return mySendModeString(1)
                Case "Smb"
                    Return mySendModeString(2)
                Case "Box"
                    Return mySendModeString(3)
                Case "Ifax"
                    Return mySendModeString(4)
                Case "Fax"
                    Return mySendModeString(5)
                Case "Abbr"
                    Return mySendModeString(6)
                Case "GroupAbbr"
                    Return mySendModeString(7)
                Case "UniversalSend"
                    Return mySendModeString(8)
                Case "Ftp"
                    Return mySendModeString(9)
                Case "SipFax"
                    Return mySendModeString(TreeItem_TitleSetting)
                Case "IPAddressFax"
                    Return mySendModeString(TreeItem_TextSetting)
                Case "WebDav"
                    Return mySendModeString(TreeItem_PrefixSetting)
                Case Else
                    Return ""
            End Select

        End Function
        '-'09/03/03 -------------------------------------------------------------------------<<<<

        '-'09/03/03 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' 装備機種名を取得するメソッド（グループ）
        ''' </summary>
        ''' <param name="strDeviceType">DeviceTypeのenumの文字列</param>
        ''' <returns>enumの表示文字列</returns>
        ''' <remarks></remarks>
        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String

            ' Gives the same result as GetTargetModelName: index 0 for "Monochrome", index 1 for
            ' "Color", and "" for anything else.
            Select Case strDeviceType
                Case "Monochrome"
                    Return myTargetModelString(0)
                Case "Color"
                    Return myTargetModelString(1)
                Case Else
                    Return ""
            End Select

        End Function
        '-'09/03/03 -------------------------------------------------------------------------<<<<

        '-'09/03/03 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' 装備機種名を取得するメソッド（デバイスｲﾍﾞﾝﾄ用）
        ''' </summary>
        ''' <param name="strDeviceType">DeviceTypeのenumの文字列</param>
        ''' <returns>enumの表示文字列</returns>
        ''' <remarks></remarks>
        Public Function GetTargetModelName(ByVal strDeviceType As String) As String

            ' Same mapping as GetTargetModelNameGroup, kept as a separate entry point for device
            ' events.
            Select Case strDeviceType
                Case "Monochrome"
                    Return myTargetModelString(0)
                Case "Color"
                    Return myTargetModelString(1)
                Case Else
                    Return ""
            End Select

        End Function
        '-'09/03/03 -------------------------------------------------------------------------<<<<

        '-'09/02/27 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' 送信機能を取得するメソッド
        ''' </summary>
        ''' <param name="strSendGroup">SendGroupのenumの文字列</param>
        ''' <returns>enumの表示文字列</returns>
        ''' <remarks></remarks>
        Public Function GetSendGroupName(ByVal strSendGroup As String) As String

            ' "DoNotCare" has its own display text at index 2 and is not treated as unknown.
            Select Case strSendGroup
                Case "Scan"
                    Return mySendGroupString(0)
                Case "Fax"
                    Return mySendGroupString(1)
                Case "DoNotCare"
                    Return mySendGroupString(2)
                Case Else
                    Return ""
            End Select

        End Function
        '-'09/02/27 -------------------------------------------------------------------------<<<<

        '-'09/03/19 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' 宛先情報を取得するメソッド
        ''' </summary>
        ''' <param name="objAddressInfo">Addressクラス</param>
        ''' <returns>ToInfoの情報</returns>
        ''' <remarks></remarks>
        Public Function GetAddressPhone(ByVal objAddressInfo As DataObjectV40.Device.Address.Parameter.CAddressInfo, _
                                        Optional ByVal objAbbrCollection As DataObjectV40.Device.Address.CAbbrCollection = Nothing, _
                                        Optional ByVal objGroupAbbrCollection As DataObjectV40.Device.Address.CGroupAbbrCollection = Nothing) As String

            ' Both builders are declared here, but each is created only inside its own Case, so
            ' neither holds stale text between calls.
            Dim sbAbbrInfo As System.Text.StringBuilder
            Dim sbGroupAbbrInfo As System.Text.StringBuilder
            ' Builds one destination string from the sub-object that matches SendMode. Only that
            ' sub-object is read, so the others may hold anything. Modes without a destination
            ' ("UniversalSend", "None", "" and unknown values) return "".
            Select Case objAddressInfo.SendMode
                Case "Email"
                    Return objAddressInfo.EmailMode.ToInfo
                Case "Smb"
                    Return objAddressInfo.SmbMode.Host
                Case "Box"
                    '-'09/07/13 --------------------->>>>
                    If objAddressInfo.BoxMode.BoxID = "" Then

                        ' With no box ID, only the box name is shown, without a separator.
                        Return objAddressInfo.BoxMode.Name

                    Else

                        ' Example: BoxID "12" and Name "Scan" give "12:Scan".
                        Dim sbBoxInfo As New System.Text.StringBuilder
                        sbBoxInfo.Append(objAddressInfo.BoxMode.BoxID)
                        sbBoxInfo.Append(":")
                        sbBoxInfo.Append(objAddressInfo.BoxMode.Name)

                        Return sbBoxInfo.ToString

                    End If
                    '--------------------- 09/07/13 <<<<
                Case "Ifax"
                    Return objAddressInfo.IfaxMode.ToInfo
                Case "Fax"
                    Return objAddressInfo.FaxMode.PhoneNumber
                Case "Abbr"
                    ' A non-numeric AbbrNo, such as an unset one, gives "" rather than a display
                    ' number with no meaning.
                    If IsNumeric(objAddressInfo.AbbrNo) Then
                        sbAbbrInfo = New System.Text.StringBuilder
                        ' The display number, not AbbrNo, is both what is shown and the key used
                        ' for the name lookup below.
                        sbAbbrInfo.Append(objAddressInfo.DispAbbrNo)

                        '-'09/11/09 -------------------------------------------------------------------->>>>
                        ' 名称を追加するために追加処理を行う
                        If objAbbrCollection IsNot Nothing Then
                            ' When a collection is passed, the first entry whose DispAbbrNo
                            ' matches gets ":" and its name appended. Example: "005" with entry
                            ' Name "Office" gives "005:Office". With no collection or no match,
                            ' only the number is returned.
                            With objAbbrCollection
                                For intLoopCnt As Integer = CInt(0) To .Count - 1
                                    ' The builder holds only the display number until a match is
                                    ' found, and Exit For stops at the first match, so ToString
                                    ' here is always the bare number and at most one name is
                                    ' appended.
                                    If .Item(intLoopCnt).DispAbbrNo = sbAbbrInfo.ToString Then
                                        sbAbbrInfo.Append(":")
                                        sbAbbrInfo.Append(.Item(intLoopCnt).Name)
                                        Exit For
                                    End If
                                Next intLoopCnt
                            End With
                        End If
                        '-'09/11/09 --------------------------------------------------------------------<<<<

                        Return sbAbbrInfo.ToString
                    Else
                        ' A non-numeric AbbrNo gives "", even if a collection was passed.
                        Return ""
                    End If
                Case "GroupAbbr"
                    ' Group speed dials follow the same steps as "Abbr", using GroupAbbrNo for the
                    ' numeric check and DispGroupAbbrNo for the text and the lookup.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                        sbGroupAbbrInfo = New System.Text.StringBuilder
                        sbGroupAbbrInfo.Append(objAddressInfo.DispGroupAbbrNo)

                        '-'09/11/09 -------------------------------------------------------------------->>>>
                        ' 名称を追加するために追加処理を行う
                        If objGroupAbbrCollection IsNot Nothing Then
                            With objGroupAbbrCollection
                                ' Lookup is a linear scan from index 0, so with duplicate display
                                ' numbers the earliest entry's name is used.
                                For intLoopCnt As Integer = CInt(0) To .Count - 1
                                    If .Item(intLoopCnt).DispGroupAbbrNo = sbGroupAbbrInfo.ToString Then
                                        sbGroupAbbrInfo.Append(":")
                                        sbGroupAbbrInfo.Append(.Item(intLoopCnt).Name)
                                        Exit For
                                    End If
                                Next intLoopCnt
                            End With
                        End If
                        '-'09/11/09 --------------------------------------------------------------------<<<<

                        Return sbGroupAbbrInfo.ToString
                    Else
                        Return ""
                    End If
                ' Universal send has no single destination value to show, so it returns "", as
                ' "None" and the empty mode do.
                Case "UniversalSend"
                    Return ""
                Case "Ftp"
                    Return objAddressInfo.FtpServerMode.Address
                Case "None"
                    Return ""
                Case ""
                    Return ""
                Case "SipFax"
                    Return objAddressInfo.SipFaxMode.PhoneNumber
                Case "IPAddressFax"
                    '--------------------- 09/10/20 <<<<
                    Return objAddressInfo.IPAddressFaxMode.Host
                    '--------------------- 09/10/20 >>>>
                Case "WebDav"
                    Return objAddressInfo.WebDavMode.Address
                Case Else
                    Return ""
            End Select

        End Function
        '-'09/03/19 -------------------------------------------------------------------------<<<<

        '-'09/04/01 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' ファンクションの表示設定を取得するメソッド
        ''' </summary>
        ''' <param name="bolWellUse">表示/非表示設定</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String

            ' Returns the single myWellUse text when the flag is set and an empty cell otherwise.
            ' No separate "off" text is used.
            If bolWellUse Then

                Return myWellUse

            Else

                Return ""

            End If
        End Function
        '-'09/04/01 -------------------------------------------------------------------------<<<<

        '-'09/03/10 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' 使用可能を取得するメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAllEnabledMessage() As String

            ' Returns the same myAllEnabled text that the list builders below use when every
            ' permission is on.
            Return myAllEnabled

        End Function
        '-'09/03/10 -------------------------------------------------------------------------<<<<

        '-'09/03/10 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' モノクロ/カラー印刷を取得するメソッド
        ''' </summary>
        ''' <param name="objTrackSetting">Trackクラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As String

            ' Returns myAllEnabled alone when all three permissions are on, otherwise the enabled
            ' ones joined by ", ", or "" when none is on.
            Dim sbPrintEnabled As New System.Text.StringBuilder

            With objTrackSetting
                ' And evaluates all three operands here. The result matches AndAlso because the
                ' properties are only read.
                If .ColorPrint.IsPrint And .BwPrint.IsPrint And .ColorSend.IsSend Then

                    sbPrintEnabled.Append(myAllEnabled)

                Else

                    ' The fixed order is color print, black-and-white print, then color send.
                    ' Example: only BwPrint and ColorSend on gives "myBwPrint, myColorSend" with
                    ' their actual texts.
                    If objTrackSetting.ColorPrint.IsPrint Then
                        sbPrintEnabled.Append(myColorPrint)

                    End If

                    If objTrackSetting.BwPrint.IsPrint Then
                        ' A separator is added only when text already exists, so the result never
                        ' starts with ", " whichever items are off.
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myBwPrint)
                    End If

                    If objTrackSetting.ColorSend.IsSend Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myColorSend)
                    End If

                End If
            End With

            Return sbPrintEnabled.ToString
        End Function
        '-'09/03/10 -------------------------------------------------------------------------<<<<

        '-'09/03/14 ------------------------------------------------------------------------->>>>
        ''' <summary>
        ''' ユーザー認証/アカウント管理を取得するメソッド
        ''' </summary>
        ''' <param name="objAuthUserSetting">User/Accountクラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As String

            ' Works like GetTrackPrintEnabled over eleven permissions: myAllEnabled when every one
            ' is on, else a ", "-joined list in the order of the checks below, or "" when all are
            ' off.
            Dim sbPrintEnabled As New System.Text.StringBuilder

            With objAuthUserSetting
                ' AndAlso stops at the first permission that is off. Every item in this condition
                ' must also have its own check below, or an item could be missing from the list.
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

                    sbPrintEnabled.Append(myAllEnabled)

                Else

                    ' The first item never needs a separator. Each later item checks whether the
                    ' builder already holds text, so the order of these blocks is the order shown.
                    If .ColorPrint.IsPrint Then
                        sbPrintEnabled.Append(myColorPrint)
                    End If

                    If .BwPrint.IsPrint Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myBwPrint)
                    End If

                    If .FunctionLimit.IsEnableCopy Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myEnableCopy)
                    End If

                    If .FunctionLimit.IsEnableScan Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myEnableScan)
                    End If

                    If .FunctionLimit.IsEnableFaxSend Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myEnableFaxSend)
                    End If

                    If .FunctionLimit.IsEnableBox Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myEnableBox)
                    End If

                    If .FunctionLimit.IsEnablePrint Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myEnablePrint)
                    End If

                    '-'09/11/18 -------------------------------------------------------------------->>>>
                    If .FunctionLimit.IsEnablePrintSend Then
                        ' Print-send is listed between print and color send. Adding an item to the
                        ' all-enabled condition without a matching block here leaves it out of
                        ' partial lists.
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myEnablePrintSend)
                    End If
                    '-'09/11/18 --------------------------------------------------------------------<<<<

                    If .ColorSend.IsSend Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myColorSend)
                    End If

                    If .FunctionLimit.IsEnableScanToUsb Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myEnableScanToUSB)
                    End If
                    ' Manual address input is the last item, so it is shown last whenever it is
                    ' on.
                    If .FunctionLimit.IsEnableAddressManualInput Then
                        If sbPrintEnabled.ToString <> "" Then
                            sbPrintEnabled.Append(", ")
                        End If
                        sbPrintEnabled.Append(myEnableAddressManualInput)
                    End If
                End If
            End With

            Return sbPrintEnabled.ToString
        End Function
        '-'09/03/14 -------------------------------------------------------------------------<<<<

        ''' <summary>
        ''' 制限管理の情報を取得するメソッド
        ''' </summary>
        ''' <param name="objTotalPrint">Totalクラス</param>
        ''' <param name="objColorPrint">Colorクラス</param>
        ''' <param name="objBwPrint">Bwクラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLimitManage(ByVal objTotalPrint As DataObjectV40.Device.UserAuth.Parameter.CTotalPrint, _
                                        ByVal objColorPrint As DataObjectV40.Device.UserAuth.Parameter.CColorPrint, _
                                        ByVal objBwPrint As DataObjectV40.Device.UserAuth.Parameter.CBwPrint) As String

            ' The total limit takes precedence: when it is on, the color and black-and-white
            ' limits are not shown even if they are also on.
            Dim sbLimitManage As New System.Text.StringBuilder

            If objTotalPrint.IsLimitOn Then
                ' Example: a total limit of 500 gives the myTotalLimit text followed by ":500".
                sbLimitManage.Append(myTotalLimit).Append(":").Append(objTotalPrint.Limit.ToString)
            Else
                ' With no total limit, color and black-and-white limits are listed in that order,
                ' for example "color:100, bw:200" with the real label texts. The result is "" when
                ' no limit is on.
                If objColorPrint.IsLimitOn Then
                    sbLimitManage.Append(myColorLimit).Append(":").Append(objColorPrint.Limit.ToString)
                End If
                If objBwPrint.IsLimitOn Then
                    If sbLimitManage.ToString <> "" Then
                        sbLimitManage.Append(", ")
                    End If
                    sbLimitManage.Append(myBwLimit).Append(":").Append(objBwPrint.Limit.ToString)
                End If
            End If

            Return sbLimitManage.ToString

        End Function

        ''' <summary>
        ''' カウンターとリミット値(表示形式：200 / 300)を取得するメソッド
        ''' </summary>
        ''' <param name="blnLimitOn">有効/無効</param>
        ''' <param name="strLimit">リミット値</param>
        ''' <returns>リミット値</returns>
        ''' <remarks></remarks>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, _
                                        ByVal strLimit As String, _
                                        ByVal strCounter As String) As String

            ' Example: counter "200" and limit "300" give "200 / 300". With the limit off, the
            ' counter is still shown, followed by " / " and myNoLimitSetting.
            Dim sbBuf As New System.Text.StringBuilder
            sbBuf.Append(strCounter).Append(" / ")
            If blnLimitOn Then
                sbBuf.Append(strLimit)
            Else
                sbBuf.Append(myNoLimitSetting)
            End If
            Return sbBuf.ToString

        End Function

        ''' <summary>
        ''' User Box Limitの表示形式を行うメソッド
        ''' </summary>
        ''' <param name="blnLimitOn">有効/無効</param>
        ''' <param name="strLimit">リミット値</param>
        ''' <returns>リミット値</returns>
        ''' <remarks></remarks>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, _
                                    ByVal strLimit As String) As String

            ' Like GetCounterLimit but without a counter part: the limit text when on,
            ' myNoLimitSetting when off.
            Dim sbBuf As New System.Text.StringBuilder
            If blnLimitOn Then
                sbBuf.Append(strLimit)
            Else
                sbBuf.Append(myNoLimitSetting)
            End If
            Return sbBuf.ToString

        End Function


        ''' <summary>
        ''' notSET(文字コード：30fb)を取得するメソッド
        ''' </summary>
        ''' <returns>notSET(文字コード：30fb)</returns>
        ''' <remarks></remarks>
        Public Function GetNoSettingMessage() As String

            ' Returns the shared not-set text, so every caller shows the same marker.
            Return myNoSetting

        End Function

        ''' <summary>
        ''' notRunning(文字コード：30fb)を取得するメソッド
        ''' </summary>
        ''' <returns>notRunning(文字コード：30fb)</returns>
        ''' <remarks></remarks>
        Public Function GetStartRunningMessage() As String

            ' Returns the shared not-running text, the same for every caller.
            Return myStartRunning

        End Function

        ''' <summary>
        ''' 管理・認証設定のグループの文字列を取得するメソッド
        ''' </summary>
        ''' <param name="blnFunctionEnabled">表示/非表示設定</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String

            ' As in GetWellUse, a false flag gives an empty string rather than a "disabled"
            ' message.
            If blnFunctionEnabled Then

                Return myFunctionEnabled

            Else

                Return ""

            End If

        End Function

        ''' <summary>
        ''' Maps a box attribute enum name to its display text. Names not listed, including
        ''' combinations outside these seven, give "".
        ''' </summary>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String

            Select Case strAttribute
                Case "Public"

                    Return myBoxAttributePublic

                Case "Private"

                    Return myBoxAttributePrivate

                Case "PrivateAndPublic"

                    Return myBoxAttributePrivateAndPublic

                Case "AllAttribute"

                    Return myBoxAttributeAllAttribute

                Case "Group"

                    Return myBoxAttributeGroup

                Case "GroupAndPublic"

                    Return myBoxAttributeGroupAndPublic

                Case "GroupAndPrivate"

                    Return myBoxAttributeGroupAndPrivate

                Case Else

                    Return ""

            End Select
        End Function

        ''' <summary>
        ''' Maps the three box types to display text. Any other value gives "".
        ''' </summary>
        Public Function GetBoxType(ByVal strBoxType As String) As String

            Select Case strBoxType
                Case "User"
                    Return myBoxTypeUser

                Case "Relay"
                    Return myBoxTypeRelay

                Case "BulletinBoard"
                    Return myBoxTypeBulletinBoard

                Case Else
                    Return ""

            End Select

        End Function

        ''' <summary>
        ''' These read-only properties expose the fixed message texts held in the my… fields, so
        ''' that views can use the same wording without reading the fields.
        ''' </summary>
        Public ReadOnly Property MsgFuncON() As String
            Get
                Return myFunctionOn
            End Get
        End Property

        Public ReadOnly Property MsgFuncOFF() As String
            Get
                Return myFunctionOff
            End Get
        End Property

        Public ReadOnly Property MsgFuncAUTO() As String
            Get
                Return myFunctionAuto
            End Get
        End Property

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

        Public ReadOnly Property EnabledMessage() As String
            Get
                Return myEnabledMessage
            End Get
        End Property

        Public ReadOnly Property DisabledMessage() As String
            Get
                Return myDisabledMessage
            End Get
        End Property

        Public ReadOnly Property OnMessage() As String
            Get
                Return myOnMessage
            End Get
        End Property

        Public ReadOnly Property OffMessage() As String
            Get
                Return myOffMessage
            End Get
        End Property

        Public ReadOnly Property ConnectEnabledMessage() As String
            Get
                Return myConnectEnabled
            End Get
        End Property

        Public ReadOnly Property ConnectDisabledMessage() As String
            Get
                Return myConnectDisabled
            End Get
        End Property

        Public ReadOnly Property ManageOnMessage() As String
            Get
                Return myManageOn
            End Get
        End Property

        Public ReadOnly Property ManageOffMessage() As String
            Get
                Return myManageOff
            End Get
        End Property

        Public ReadOnly Property DoUseMessage() As String
            Get
                Return myDoUseMessage
            End Get
        End Property

        Public ReadOnly Property DoNotUseMessage() As String
            Get
                Return myDoNotUseMessage
            End Get
        End Property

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
        ''' ListView Ver4用パラメタ情報
        ''' </summary>
        ''' <param name="objListColumnCollection"></param>
        ''' <param name="lstListView"></param>
        ''' <remarks></remarks>
        Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                         ByVal lstListView As ListView)

            ' Shared sizing routine: visible columns from the collection are packed, in order,
            ' into the ListView's column positions. Columns with a fixed width keep it, and one
            ' auto column (negative width) receives the rest of the client width, never less than
            ' 70 pixels.
            Dim dblClientWidth As Double
            Dim intLoopCnt As Integer
            Dim intColCnt As Integer
            Dim intSumColWidth As Integer
            Dim intAutoCol As Integer
            Dim intTmpColWidth() As Integer
            Dim intPos As Integer
            Dim objListColumn As MainControl.CListView.CListColumn
            Dim clientSize As System.Drawing.Size

            clientSize = lstListView.Size
            ' 22 pixels are taken off the control width before sharing it out, to leave a margin
            ' inside the ListView frame.
            dblClientWidth = clientSize.Width - 22
            intSumColWidth = 0
            intAutoCol = -1
            With lstListView
                If .Columns.Count > 0 Then
                    ' One slot per ListView column. Slots that no visible column fills stay 0, so
                    ' those ListView columns are set to zero width. There must be no more visible
                    ' columns in the collection than the ListView has columns, or intPos runs past
                    ' the array.
                    ReDim intTmpColWidth(.Columns.Count - 1)
                    intPos = 0
                    For intLoopCnt = 0 To objListColumnCollection.Count - 1
                        objListColumn = objListColumnCollection(intLoopCnt)
                        '' 表示する列のみを処理対象とする
                        If objListColumn.ColumnVisible Then
                            '列幅が-1'、つまりAuto'になっている列は最後にまとめて処理
                            If objListColumn.ColumnWidth < 0 Then
                                ' Only the position of the last auto column is kept. An earlier
                                ' auto column stays at 0 in the array and is not added to the
                                ' fixed total.
                                intAutoCol = intPos
                            Else
                                ' Fixed widths are summed so the auto column can receive whatever
                                ' space is left.
                                intTmpColWidth(intPos) = objListColumn.ColumnWidth
                                'Fixする列幅を合計
                                intSumColWidth += objListColumn.ColumnWidth
                            End If
                            ' Hidden columns don't advance intPos, so a column's ListView position
                            ' is its rank among visible columns, not its index in the collection.
                            intPos = intPos + 1
                        End If
                    Next intLoopCnt
                    ' Example: a 500-pixel control gives 478 usable pixels, and fixed widths of
                    ' 100 and 150 leave 228 for the auto column. With fixed widths of 450, 28 is
                    ' left, which is raised to 70, so the columns may overflow and scroll.
                    If intAutoCol <> -1 Then
                        'Autoにする幅をListViewの幅からFix合計幅を引く
                        intTmpColWidth(intAutoCol) = CInt(dblClientWidth) - intSumColWidth
                        'Autoにする幅が70ピクセル以下の場合は70ピクセル幅にする
                        If intTmpColWidth(intAutoCol) <= 70 Then
                            intTmpColWidth(intAutoCol) = 70
                        End If
                    End If
                    '列幅を決定する
                    For intColCnt = 0 To UBound(intTmpColWidth)
                        ' Every ListView column is set from the array, including those no visible
                        ' collection entry filled.
                        .Columns(intColCnt).Width = intTmpColWidth(intColCnt)
                    Next
                End If
            End With

        End Sub

        ''' <summary>
        ''' ListViewの列番号を見つける
        ''' </summary>
        ''' <param name="iPos">列位置（項目の番号）</param>
        ''' <returns>列番号（列位置ではない）、見つからない場合は-1</returns>
        ''' <remarks></remarks>
        Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer
            ' Public wrapper for GetColumn, with the same result: the collection index of the
            ' visible column whose ItemNo equals iPos, or -1.
            Return GetColumn(iPos, objListColumnCollection)
        End Function
        ''' <summary>
        ''' ListViewの列番号を見つける
        ''' </summary>
        ''' <param name="iPos">列位置（項目の番号）</param>
        ''' <returns>列番号（列位置ではない）、見つからない場合は-1</returns>
        ''' <remarks></remarks>
        Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer

            Dim i As Integer
            Dim iWantIndex As Integer

            ' -1 is kept when no visible column has that item number, including when the
            ' collection is empty.
            iWantIndex = -1
            For i = 0 To objListColumnCollection.Count - 1
                ' Hidden columns are skipped even if their ItemNo matches. The returned value is
                ' the index in the collection, not the position in the ListView.
                If objListColumnCollection.Item(i).ColumnVisible Then
                    If objListColumnCollection.Item(i).ItemNo = iPos Then
                        iWantIndex = i
                        Exit For
                    End If
                End If
            Next

            Return iWantIndex

        End Function


        ''' <summary>
        ''' Resets the error and edited flags of every tree node before the trees are rebuilt.
        ''' myIsEditedNode must be at least as long as myIsErrorNode, because both are indexed up to
        ''' its bound.
        ''' </summary>
        Private Sub ClearUpdateCounter()

            Dim intLoopCnt As Integer

            '初期化
            For intLoopCnt = 0 To UBound(myIsErrorNode)
                myIsErrorNode(intLoopCnt) = False
                myIsEditedNode(intLoopCnt) = False
            Next intLoopCnt

        End Sub

        ''' <summary>
        ''' Full refresh after device data changes: the node flags are cleared, the auth and address
        ''' trees are rebuilt, open views are redrawn, the admin tree is updated when admin settings
        ''' were loaded, and then the menus and the write button are reset. The track and user lists
        ''' are redrawn only when the caller asks for them.
        ''' </summary>
        Public Sub UpdateTree(ByVal objDevice As DataObjectV40.CDevice, _
                          Optional ByVal blnUpdateTrackList As Boolean = False, _
                          Optional ByVal blnUpdateUserList As Boolean = False)

            Dim eAdminUpdate As EEditFlag
            ' Flags must be cleared first, because rebuilding the trees is what sets them again
            ' for the current data.
            ClearUpdateCounter()

            'Auth/Adderss Tree の更新
            UpdateAuthTree(objDevice)
            UpdateAddressTree(objDevice)
            ' Slot 7 of myAbstractMfpView is cast to MfpAddressInfo. A view that was never created
            ' stays Nothing and is skipped, and the address view is redrawn on every call.
            If myAbstractMfpView(7) IsNot Nothing Then

                CType(myAbstractMfpView(7), MfpAddressInfo).DispData()

            End If
            ' Slots 5 and 6 are cast to MfpTrackSetting and MfpUserSetting. Their lists are
            ' rebuilt only when requested and only if those views exist.
            If blnUpdateTrackList AndAlso myAbstractMfpView(5) IsNot Nothing Then

                CType(myAbstractMfpView(5), MfpTrackSetting).DispListView()

            End If
            If blnUpdateUserList AndAlso myAbstractMfpView(6) IsNot Nothing Then

                CType(myAbstractMfpView(6), MfpUserSetting).DispListView()

            End If
            'Admin Setting Tree の更新
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.efnGetAdmin).DoLoad Then

                ' UpdateAdminTree receives eAdminUpdate. Whatever value it holds after this call
                ' drives the admin edited and error checks below.
                UpdateAdminTree(eAdminUpdate, objDevice)

            Else

                ' When admin settings were not loaded, the flag is forced to NotRegistered
                ' (neither edited nor in error) before the edited and error checks below read it.
                eAdminUpdate = EEditFlag.NotRegistered

            End If
            ' Menus are reset after all trees are rebuilt, so they see the newly set flags.
            myFDeviceView.SetMenuEnabled()

            ' The admin state is cached in fields, and both values come from the same
            ' eAdminUpdate, so they always agree with each other.
            myAdminSettingEdited = IsAdminSettingEdited(eAdminUpdate)
            myAdminSettingOnError = IsAdminSettingError(eAdminUpdate)
            '書き込むボタンの可否を変更
            If Me.IsAuthSettingError OrElse _
               Me.IsAddressSettingError OrElse myAdminSettingOnError Then

                ' Any error in the auth, address or admin settings disables writing, even when
                ' there are unsaved edits. Edits enable the button only when there are no errors.
                SetEnabledWriteButton(False)

            Else
                If Me.IsAuthSettingEdited OrElse Me.IsAddressSettingEdited OrElse myAdminSettingEdited Then

                    ' Writing is offered only when something was edited and no area has an error.
                    ' With no edits the button is disabled too.
                    SetEnabledWriteButton(True)
                Else

                    SetEnabledWriteButton(False)

                End If
            End If
        End Sub

        ''' <summary>
        ''' Plug-in Adminの表示情報更新用メソッド
        ''' </summary>
        ''' <param name="objDevice">Device情報クラス</param>
        ''' <remarks></remarks>
        Public Sub UpdateTree_Admin(ByVal objDevice As DataObjectV40.CDevice)

            ' Same steps as UpdateTree but only for the admin tree. The auth and address trees and
            ' their views are not rebuilt, so their current error and edited state is reused for
            ' the write button.
            Dim eAdminUpdate As EEditFlag
            ' Every node flag is still cleared here, including those of the auth and address
            ' trees, which this method does not rebuild.
            ClearUpdateCounter()

            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.efnGetAdmin).DoLoad Then

                UpdateAdminTree(eAdminUpdate, objDevice)

            Else

                ' Without loaded admin settings, the flag is forced to NotRegistered, as in
                ' UpdateTree.
                eAdminUpdate = EEditFlag.NotRegistered

            End If
            ' Menus are reset only after the admin tree has been updated.
            myFDeviceView.SetMenuEnabled()

            ' Recomputed from this refresh's eAdminUpdate, replacing the admin state cached by any
            ' earlier UpdateTree call.
            myAdminSettingEdited = IsAdminSettingEdited(eAdminUpdate)
            myAdminSettingOnError = IsAdminSettingError(eAdminUpdate)
            '書き込むボタンの可否を変更
            If Me.IsAuthSettingError OrElse _
               Me.IsAddressSettingError OrElse myAdminSettingOnError Then

                ' Errors take priority over edits, with the same write-button rule as UpdateTree.
                SetEnabledWriteButton(False)

            Else
                If Me.IsAuthSettingEdited OrElse Me.IsAddressSettingEdited OrElse myAdminSettingEdited Then

                    SetEnabledWriteButton(True)
                Else

                    SetEnabledWriteButton(False)

                End If
            End If
        End Sub

    End Class

End Namespace
