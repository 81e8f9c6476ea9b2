' Turns setting values read from device data objects (keywords, numeric codes and flags) into
' display text held in this class's text fields, and also resizes list view columns and refreshes
' tree, menu and write-button state. Most converters map one input to one text field and return an
' empty string for anything they do not recognise, so callers can show the result directly. The
' summary builders join the texts of enabled features with ", ", or return one all-enabled text
' when every listed flag is set. UpdateTree runs its steps in a fixed order: it clears the
' per-node error and edited flags, refreshes the authentication and address nodes and any open
' views, and then derives the admin edit state. It enables the write button last, once all of that
' state has been recomputed.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.SideTreeControl
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl.CListView
Imports System.Text
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Const

#End Region

Namespace GUI

    Partial Public Class CParameterInfo

#Region " Public メソッド更新2009.04.08 "


#Region " Admin アドレス帳設定 "

        ''' <summary>
        ''' Needs an exact match on one of four direction keywords to pick the matching direction
        ''' text; any other value, including an empty string, gives an empty string.
        ''' </summary>
        Public Function GetOrientationName(ByVal strBindDirection As String) As String   '0512BT
            Select Case strBindDirection
                Case "Top"
                    Return Me.myDirectionNameTop

                Case "Bottom"
                    Return Me.myDirectionNameBottom

                Case "Left"
                    Return Me.myDirectionNameLeft

                Case "Right"
                    Return Me.myDirectionNameRight

                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Maps a page format keyword to its text; any keyword other than the three listed gives an
        ''' empty string.
        ''' </summary>
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String        '0715BT 追加
            Select Case strPageFormat
                Case "PerPage"
                    Return Me.myPerPage

                Case "AllPage"
                    Return Me.myAllPage

                Case "SeparationPage"
                    Return Me.mySeparationPage

                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' 片面／両面のテキスト変換
        ''' </summary>
        ''' <param name="blnDuplex"></param>
        ''' <param name="blnCoverDuplex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String
            ' Cover duplex is tested first, so it wins whenever it is set: (True, True) and
            ' (False, True) both give the cover duplex text, (True, False) gives the both-sides
            ' text and (False, False) falls through to the one-side text.
            If blnCoverDuplex Then
                Return myCoverDuplex
            ElseIf blnDuplex Then
                Return myBothSide
            End If
            Return myOneSide
        End Function
#End Region

#Region " Admin ユーザー認証設定 "

        ''' <summary>
        ''' ユーザー認証設定：「認証端末にはデータを残さない」のテキスト変換（未使用）
        ''' </summary>
        ''' <param name="nType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAttachmentOption(ByVal nType As Integer) As String
            ' Only the integer codes 0 and 1 have a text; every other value, negative ones
            ' included, returns an empty string.
            Select Case nType
                Case 0
                    Return Me.myAttachAll
                Case 1
                    Return Me.myAttachOnebyOne
                Case Else
                    Return ""
            End Select

        End Function

#End Region

#Region " ユーザー認証("
        ''' <summary>
        ''' 追跡印刷設定：スペシャルオリジン機能のテキスト変換
        ''' </summary>
        ''' <param name="strSpecialOrigin"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String
            ' Only "None" and "MixedOrigin" are recognised; every other value yields an empty
            ' string.
            Select Case strSpecialOrigin
                Case "None"
                    Return Me.mySpecialOriginNone
                Case "MixedOrigin"
                    Return Me.mySpecialOriginMixed
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region " 本体文字選択ダイアログ表示用 "

        ''' <summary>
        ''' 追跡印刷設定：検索キーのテキスト変換
        ''' </summary>
        ''' <param name="strSearchKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSearchKey(ByVal strSearchKey As String) As String
            ' Picks an entry of mySearchKey by keyword. The first ten keywords use the fixed
            ' indexes 0 to 9. The remaining ones use the TreeItem_ constants as indexes, so
            ' mySearchKey must have an element at each of those constant positions or the lookup
            ' throws.
            Select Case strSearchKey
                Case "Aa"
                    Return Me.mySearchKey(0)
                Case "Ka"
                    Return Me.mySearchKey(1)
                Case "Sa"
                    Return Me.mySearchKey(2)
                Case "Ta"
                    Return Me.mySearchKey(3)
                Case "Na"
                    Return mySearchKey(4)
                Case "Ha"
                    Return Me.mySearchKey(5)
                Case "Ma"
                    Return Me.mySearchKey(6)
                Case "Ya"
                    Return Me.mySearchKey(7)
                Case "RaWa"
                    Return Me.mySearchKey(8)
                Case "Ascii"
                    Return Me.mySearchKey(9)
                Case "Abc"
                    ' From here on the array index comes from a tree item constant, not a literal,
                    ' so the position read depends on that constant's value.
                    Return Me.mySearchKey(TreeItem_ProgramKeySetting)
                Case "Def"
                    Return Me.mySearchKey(TreeItem_TitleSetting)
                Case "Ghi"
                    Return Me.mySearchKey(TreeItem_TextSetting)
                Case "Jkl"
                    Return Me.mySearchKey(TreeItem_PrefixSetting)
                Case "Mno"
                    Return Me.mySearchKey(TreeItem_BoxInfo)
                Case "Pqrs"
                    Return Me.mySearchKey(TreeItem_AdminSetting)
                Case "Tuv"
                    Return Me.mySearchKey(TreeItem_OnLineSupport)
                Case "Wxyz"
                    Return Me.mySearchKey(TreeItem_Scan)
                Case "Other"
                    Return Me.mySearchKey(TreeItem_FaxRoot)
                Case "Other"
                    Return Me.mySearchKey(TreeItem_FaxMultiLine)
                ' NO_SETTING is a constant compared like any other case value; an input equal to
                ' it selects the entry at TreeItem_SecurityRoot.
                Case NO_SETTING
                    Return Me.mySearchKey(TreeItem_SecurityRoot)

                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Always passes True for blnEntry. GetSendModeName reads that flag only for a program key
        ''' with mode "None", so for speed dials the value has no effect.
        ''' </summary>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
            Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True)
        End Function

        ''' <summary>
        ''' Passes blnEntry through unchanged, so for mode "None" the caller decides between entry 0
        ''' and the entry at TreeItem_ProgramKeySetting.
        ''' </summary>
        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
            Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)
        End Function

        ''' <summary>
        ''' Mode keywords other than "None" map to mySendModeString in a fixed order: indexes 1 to 9
        ''' first, then the tree item constant positions for the newer fax and WebDav modes. The
        ''' abbreviation type and the entry flag are consulted only for "None".
        ''' </summary>
        Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, ByVal blnEntry As Boolean) As String
            Select Case strSendMode
                ' For "None" the speed dial type reads the entry at TreeItem_ProgramKeySetting.
                ' The program key type reads entry 0 when blnEntry is True and otherwise reads the
                ' same entry as a speed dial. Any other AbbrType leaves the inner Select without
                ' returning.
                Case "None"
                    Select Case enmAbbrType
                        Case AbbrType.SpeedDial
                            Return Me.mySendModeString(TreeItem_ProgramKeySetting)
                        Case AbbrType.ProgramKey
                            If blnEntry Then
                                Return Me.mySendModeString(0)
                            End If
                            Return Me.mySendModeString(TreeItem_ProgramKeySetting)
                    End Select
                Case "Email"
                    Return Me.mySendModeString(1)
                Case "Smb"
                    Return Me.mySendModeString(2)
                Case "Box"
                    Return Me.mySendModeString(3)
                Case "Ifax"
                    Return Me.mySendModeString(4)
                Case "Fax"
                    Return Me.mySendModeString(5)
                Case "Abbr"
                    Return Me.mySendModeString(6)
                Case "GroupAbbr"
                    Return Me.mySendModeString(7)
                Case "UniversalSend"
                    Return Me.mySendModeString(8)
                Case "Ftp"
                    Return Me.mySendModeString(9)
                Case "SipFax"
                    Return Me.mySendModeString(TreeItem_TitleSetting)
                Case "IPAddressFax"
                    Return Me.mySendModeString(TreeItem_TextSetting)
                Case "WebDav"
                    Return Me.mySendModeString(TreeItem_PrefixSetting)
                Case Else
                    Return ""
            End Select
            ' Reached only when the mode is "None" and the abbreviation type is neither SpeedDial
            ' nor ProgramKey, because every other branch returns inside the Select.
            Return ""
        End Function

#End Region

#Region " Admin 本体情報登録 グループ設定 "

        ''' <summary>
        ''' "Monochrome" maps to element 0 of myTargetModelString and "Color" to element 1; anything
        ''' else returns an empty string.
        ''' </summary>
        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String
            Select Case strDeviceType
                Case "Monochrome"
                    Return Me.myTargetModelString(0)
                Case "Color"
                    Return Me.myTargetModelString(1)
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region " Group操作／オプション設定で使用する共通メソッド2009.04.08 "

        ''' <summary>
        ''' Uses the same mapping as GetTargetModelNameGroup, reading the same two elements of
        ''' myTargetModelString.
        ''' </summary>
        Public Function GetTargetModelName(ByVal strDeviceType As String) As String
            Select Case strDeviceType
                Case "Monochrome"
                    Return Me.myTargetModelString(0)
                Case "Color"
                    Return Me.myTargetModelString(1)
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' 送信グループのテキスト変換
        ''' </summary>
        ''' <param name="strSendGroup"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendGroupName(ByVal strSendGroup As String) As String
            ' "Scan", "Fax" and "DoNotCare" map to elements 0, 1 and 2 of mySendGroupString; any
            ' other value returns an empty string.
            Select Case strSendGroup
                Case "Scan"
                    Return Me.mySendGroupString(0)
                Case "Fax"
                    Return Me.mySendGroupString(1)
                Case "DoNotCare"
                    Return Me.mySendGroupString(2)
                Case Else
                    Return ""
            End Select
        End Function

#End Region

#End Region

#Region " IF "

#Region " Admin】-【アドレス帳設定】-【アドレス帳管理】-【リスト選択】-【グループ】 "
        ''' <summary>
        ''' Builds the destination summary for one address entry from the sub-object that matches
        ''' its SendMode, and reads none of the other mode objects. objAddressInfo must not be
        ''' Nothing because SendMode is read first. The two collections are consulted only for
        ''' "Abbr" and "GroupAbbr".
        ''' </summary>
        Public Function GetAddressPhone(ByVal objAddressInfo As DataObjectV41.Device.Address.Parameter.CAddressInfo, Optional ByVal objAbbrCollection As CAbbrCollection = Nothing, Optional ByVal objGroupAbbrCollection As CGroupAbbrCollection = Nothing) As String
            Select Case objAddressInfo.SendMode
                Case "Email"
                    Return objAddressInfo.EmailMode.ToInfo
                Case "Smb"
                    Return objAddressInfo.SmbMode.Host
                Case "Box"
                    ' A box without an ID shows only its name. Otherwise the text is "ID:Name",
                    ' for example BoxID "001" with Name "Sales" gives "001:Sales".
                    If objAddressInfo.BoxMode.BoxID = "" Then
                        Return objAddressInfo.BoxMode.Name
                    Else
                        Dim builder As New StringBuilder
                        builder.Append(objAddressInfo.BoxMode.BoxID)
                        builder.Append(":")
                        builder.Append(objAddressInfo.BoxMode.Name)
                        Return builder.ToString()
                    End If
                Case "Ifax"
                    Return objAddressInfo.IfaxMode.ToInfo
                Case "Fax"
                    Return objAddressInfo.FaxMode.PhoneNumber
                Case "Abbr"   '0606BT
                    ' The IsNumeric test is made on AbbrNo, but the text starts with DispAbbrNo.
                    ' The collection is then scanned for the first item whose DispAbbrNo equals
                    ' that text, and ":Name" is appended for it. With no collection or no match
                    ' only the number is returned, for example "12" or "12:Tokyo".
                    If IsNumeric(objAddressInfo.AbbrNo) Then
                        Dim builder As New StringBuilder
                        builder.Append(objAddressInfo.DispAbbrNo)
                        If objAbbrCollection IsNot Nothing Then
                            For i As Integer = 0 To objAbbrCollection.Count - 1
                                ' builder still holds only the display number at this point,
                                ' because the loop stops at the first match. Later items are
                                ' therefore never compared against a string that already has a
                                ' name appended.
                                If objAbbrCollection.Item(i).DispAbbrNo = builder.ToString Then
                                    builder.Append(":")
                                    builder.Append(objAbbrCollection.Item(i).Name)
                                    Exit For
                                End If
                            Next
                        End If
                        Return builder.ToString
                    Else
                        Return ""
                    End If
                Case "GroupAbbr"   '0606BT
                    ' Works like the "Abbr" branch but for group entries: the test is on
                    ' GroupAbbrNo, the text starts with DispGroupAbbrNo, and ":Name" is appended
                    ' from the first matching group entry, if there is one.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                        Dim builder As New StringBuilder
                        builder.Append(objAddressInfo.DispGroupAbbrNo)
                        If objGroupAbbrCollection IsNot Nothing Then
                            For i As Integer = 0 To objGroupAbbrCollection.Count - 1
                                If objGroupAbbrCollection.Item(i).DispGroupAbbrNo = builder.ToString Then
                                    builder.Append(":")
                                    builder.Append(objGroupAbbrCollection.Item(i).Name)
                                    Exit For
                                End If
                            Next
                        End If
                        Return builder.ToString
                    Else
                        Return ""
                    End If
                ' Universal send entries, "None", an empty mode and any unknown mode all show no
                ' destination text.
                Case "UniversalSend"  '0606BT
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
                    Return objAddressInfo.IPAddressFaxMode.Host
                Case "WebDav"
                    Return objAddressInfo.WebDavMode.Address
                Case Else
                    Return ""
            End Select
        End Function

#End Region

#Region " 「外部制御連携設定」ListView表示時，閲覧機能アドレス帳表示のテキスト変換("

        ''' <summary>
        ''' Returns the well-use text only for True; False gives an empty string, so the cell shows
        ''' nothing.
        ''' </summary>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String
            If bolWellUse Then
                Return Me.myWellUse
            Else
                Return ""
            End If
        End Function

#End Region

#End Region

#Region " Privateメソッド "

#Region " [機能毎共通] "

        ''' <summary>
        ''' Exposes the same all-enabled text that the summary builders below use when every flag is
        ''' set.
        ''' </summary>
        Public Function GetAllEnabledMessage() As String
            Return Me.myAllEnabled
        End Function

        ''' <summary>
        ''' Returns the all-enabled text when color print, monochrome print and color send are all
        ''' allowed. Otherwise it lists the allowed ones in that fixed order, so a setting with
        ''' color print off and the other two on gives the monochrome print text then ", " then the
        ''' color send text. With none allowed the result is empty.
        ''' </summary>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As CTrackSetting) As String
            Dim builder As New StringBuilder()
            With objTrackSetting
                If .ColorPrint.IsPrint And .BwPrint.IsPrint And .ColorSend.IsSend Then
                    builder.Append(Me.myAllEnabled)
                Else
                    If objTrackSetting.ColorPrint.IsPrint Then
                        builder.Append(Me.myColorPrint)
                    End If
                    If objTrackSetting.BwPrint.IsPrint Then
                        ' The separator is added only when text is already present, so the result
                        ' never starts with ", " even when the first flag is off.
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myBwPrint)
                    End If
                    If objTrackSetting.ColorSend.IsSend Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myColorSend)
                    End If
                End If
            End With
            Return builder.ToString
        End Function


        ''' <summary>
        ''' Applies the same pattern to eleven flags. The all-enabled text appears only when every
        ''' one is set. Otherwise the enabled ones are listed in the order color print, monochrome
        ''' print, copy, scan, fax send, box, print, print send, color send, scan to USB and manual
        ''' address input. An empty result means nothing is allowed.
        ''' </summary>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As CAuthUserSetting) As String
            Dim builder As New StringBuilder()
            With objAuthUserSetting
                ' AndAlso stops at the first False flag, so the remaining flags are read only
                ' while every earlier flag is True.
                If (.ColorPrint.IsPrint AndAlso .BwPrint.IsPrint AndAlso .FunctionLimit.IsEnableCopy AndAlso _
                    .FunctionLimit.IsEnableScan AndAlso .FunctionLimit.IsEnableFaxSend AndAlso .FunctionLimit.IsEnableBox AndAlso _
                     .FunctionLimit.IsEnablePrint AndAlso .FunctionLimit.IsEnablePrintSend AndAlso _
                      .ColorSend.IsSend AndAlso .FunctionLimit.IsEnableScanToUsb AndAlso .FunctionLimit.IsEnableAddressManualInput) Then
                    builder.Append(Me.myAllEnabled)
                Else
                    If .ColorPrint.IsPrint Then
                        builder.Append(Me.myColorPrint)
                    End If

                    If .BwPrint.IsPrint Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myBwPrint)
                    End If

                    If .FunctionLimit.IsEnableCopy Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myEnableCopy)
                    End If

                    If .FunctionLimit.IsEnableScan Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myEnableScan)
                    End If
                    If .FunctionLimit.IsEnableFaxSend Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myEnableFaxSend)
                    End If
                    If .FunctionLimit.IsEnableBox Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myEnableBox)
                    End If
                    If .FunctionLimit.IsEnablePrint Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myEnablePrint)

                    End If
                    If .FunctionLimit.IsEnablePrintSend Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myEnablePrintSend)

                    End If
                    If .ColorSend.IsSend Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myColorSend)
                    End If
                    If .FunctionLimit.IsEnableScanToUsb Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myEnableScanToUSB)
                    End If
                    If .FunctionLimit.IsEnableAddressManualInput Then
                        If builder.ToString <> "" Then
                            builder.Append(", ")
                        End If
                        builder.Append(Me.myEnableAddressManualInput)
                    End If
                End If
            End With
            Return builder.ToString
        End Function

        ''' <summary>
        ''' An active total limit takes priority and hides the color and monochrome limits, giving
        ''' "total text:N". Otherwise each active limit adds "label:limit", for example color 100
        ''' and monochrome 500 give "color text:100, monochrome text:500". If no limit is on, the
        ''' result is empty.
        ''' </summary>
        Public Function GetLimitManage(ByVal objTotalPrint As CTotalPrint, ByVal objColorPrint As CColorPrint, ByVal objBwPrint As CBwPrint) As String
            Dim builder As New StringBuilder()

            If objTotalPrint.IsLimitOn Then
                builder.Append(Me.myTotalLimit)
                builder.Append(":")
                builder.Append(objTotalPrint.Limit.ToString)
            Else
                If objColorPrint.IsLimitOn Then
                    builder.Append(Me.myColorLimit)
                    builder.Append(":")
                    builder.Append(objColorPrint.Limit.ToString)
                End If
                If objBwPrint.IsLimitOn Then
                    If builder.ToString <> "" Then
                        builder.Append(", ")
                    End If
                    builder.Append(Me.myBwLimit)
                    builder.Append(":")
                    builder.Append(objBwPrint.Limit.ToString)
                End If
            End If
            Return builder.ToString
        End Function

#End Region

#Region " [カウンタアップ機能] "

        ''' <summary>
        ''' Formats "counter / limit", for example counter "25" with limit "100" gives "25 / 100".
        ''' When the limit is off, strLimit is ignored and the no-limit text follows the slash
        ''' instead.
        ''' </summary>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, _
                                        ByVal strCounter As String) As String
            Dim builder As New StringBuilder()
            builder.Append(strCounter)
            builder.Append(" / ")
            If blnLimitOn Then
                builder.Append(strLimit)
            Else
                builder.Append(Me.myNoLimitSetting)
            End If
            Return builder.ToString
        End Function

#End Region

#Region " [ボックス機能] "

        ''' <summary>
        ''' Returns the limit string as given when the limit is on, and the no-limit text otherwise;
        ''' the limit string is not checked or formatted.
        ''' </summary>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String) As String
            Dim builder As New StringBuilder()
            If blnLimitOn Then
                builder.Append(strLimit)
            Else
                builder.Append(Me.myNoLimitSetting)
            End If
            Return builder.ToString
        End Function

#End Region

#Region " その他 "

        Public Function GetNoSettingMessage() As String
            Return Me.myNoSetting
        End Function

        Public Function GetStartRunningMessage() As String
            Return Me.myStartRunning
        End Function

        ''' <summary>
        ''' Only True produces text; False returns an empty string rather than a disabled text.
        ''' </summary>
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String
            If blnFunctionEnabled Then
                Return Me.myFunctionEnabled
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' ボックス属性のテキスト変換
        ''' </summary>
        ''' <param name="strAttribute"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String
            ' Recognises seven attribute keywords that cover the public, private and group
            ' combinations; any other value returns an empty string.
            Select Case strAttribute
                Case "Public"
                    Return Me.myBoxAttributePublic
                Case "Private"
                    Return Me.myBoxAttributePrivate
                Case "PrivateAndPublic"
                    Return Me.myBoxAttributePrivateAndPublic
                Case "AllAttribute"
                    Return Me.myBoxAttributeAllAttribute
                Case "Group"
                    Return Me.myBoxAttributeGroup
                Case "GroupAndPublic"
                    Return Me.myBoxAttributeGroupAndPublic
                Case "GroupAndPrivate"
                    Return Me.myBoxAttributeGroupAndPrivate
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' ボックス種類のテキスト変換
        ''' </summary>
        ''' <param name="strBoxType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxType(ByVal strBoxType As String) As String
            ' Only the user, relay and bulletin board box types have a text; other values give an
            ' empty string.
            Select Case strBoxType
                Case "User"
                    Return Me.myBoxTypeUser
                Case "Relay"
                    Return Me.myBoxTypeRelay
                Case "BulletinBoard"
                    Return Me.myBoxTypeBulletinBoard
                Case Else
                    Return ""
            End Select
        End Function

#End Region

#End Region

#Region " 取得用プロパティ "

        ''' <summary>
        ''' This property and the ones below expose fixed display texts read-only, so callers can
        ''' use them in list cells without reading the fields directly.
        ''' </summary>
        Public ReadOnly Property MsgFuncON() As String
            Get
                Return myFunctionOn
            End Get
        End Property


        Public ReadOnly Property MsgFuncOFF() As String
            Get
                Return Me.myFunctionOff
            End Get
        End Property
        Public ReadOnly Property MsgFuncAUTO() As String
            Get
                Return Me.myFunctionAuto
            End Get
        End Property
        Public ReadOnly Property MsgFuncNoSetting() As String
            Get
                Return Me.myFunctionNoSetting
            End Get
        End Property
        Public ReadOnly Property MsgFuncSetting() As String
            Get
                Return Me.myFunctionSetting
            End Get
        End Property
        ''' <summary>
        ''' The enabled and disabled texts come as a pair; callers pick one according to a Boolean
        ''' setting, as with the other on/off property pairs in this region.
        ''' </summary>
        Public ReadOnly Property EnabledMessage() As String
            Get
                Return Me.myEnabledMessage
            End Get
        End Property

        Public ReadOnly Property DisabledMessage() As String
            Get
                Return Me.myDisabledMessage
            End Get
        End Property
        Public ReadOnly Property OnMessage() As String
            Get
                Return Me.myOnMessage
            End Get
        End Property

        Public ReadOnly Property OffMessage() As String
            Get
                Return Me.myOffMessage
            End Get
        End Property

        Public ReadOnly Property ConnectEnabledMessage() As String
            Get
                Return Me.myConnectEnabled
            End Get
        End Property

        Public ReadOnly Property ConnectDisabledMessage() As String
            Get
                Return Me.myConnectDisabled
            End Get
        End Property
        Public ReadOnly Property ManageOnMessage() As String
            Get
                Return Me.myManageOn
            End Get
        End Property

        Public ReadOnly Property ManageOffMessage() As String
            Get
                Return Me.myManageOff
            End Get
        End Property

        Public ReadOnly Property DoUseMessage() As String
            Get
                Return Me.myDoUseMessage
            End Get
        End Property

        Public ReadOnly Property DoNotUseMessage() As String
            Get
                Return Me.myDoNotUseMessage
            End Get
        End Property

        Public ReadOnly Property PasswordEnableMessage() As String
            Get
                Return Me.myEnablePassword
            End Get
        End Property

        Public ReadOnly Property PasswordDisableMessage() As String
            Get
                Return Me.myDisablePassword
            End Get
        End Property

        Public ReadOnly Property Disapproval() As String
            Get
                Return Me.myDisapproval
            End Get
        End Property

        Public ReadOnly Property Permission() As String
            Get
                Return Me.myPermission
            End Get
        End Property

        Public ReadOnly Property EncodeMessage() As String
            Get
                Return Me.myEncodeMessage
            End Get
        End Property

        Public ReadOnly Property NotEncodeMessage() As String
            Get
                Return Me.myNotEncodeMessage
            End Get
        End Property
#End Region

#Region " Methodから参照"
        ''' <summary>
        ''' リストビューの列幅を変更する
        ''' </summary>
        ''' <param name="objListColumnCollection">可視列のコレクション情報</param>
        ''' <param name="lstListView">リストビューコントロール</param>
        ''' <remarks></remarks>
        Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As CListColumnCollection, ByVal lstListView As ListView)
            ' Shared, so it uses only its arguments. Visible entries in the collection are matched
            ' in order to ListView columns by intColumnCount. Hidden entries take up no ListView
            ' column.
            Dim i As Integer, intResizableColumn As Integer, intListWidth As Double, intSumColumnWidth As Integer
            Dim objListColumn As CListColumn, intColumnWidth() As Integer, intColumnCount As Integer

            ' Available width is the control width minus 22 pixels, kept as Double until it is
            ' converted with CInt below.
            intListWidth = lstListView.Size.Width - 22.0
            intSumColumnWidth = 0
            intResizableColumn = -1
            With lstListView
                ' With no columns nothing is resized, so an empty ListView is left as it is.
                If .Columns.Count > 0 Then
                    ' ReDim fills the array with zeros, so any column that is never assigned a
                    ' width ends up 0 pixels wide.
                    ReDim intColumnWidth(.Columns.Count - 1)

                    intColumnCount = 0
                    For i = 0 To objListColumnCollection.Count - 1

                        objListColumn = objListColumnCollection(i)
                        ' 非表示の場合は、カラム幅を計算しません。
                        Select Case objListColumn.ColumnVisible
                            Case True

                                ' 可変項目の場合
                                If objListColumn.ColumnWidth < 0 Then
                                    ' A negative width marks the column that absorbs the leftover
                                    ' space. If several visible entries are negative, only the
                                    ' last one is kept, and the earlier ones stay at width 0.
                                    intResizableColumn = intColumnCount

                                    ' 固定幅の場合
                                Else
                                    intColumnWidth(intColumnCount) = objListColumn.ColumnWidth
                                    ' Only fixed widths are summed; the resizable column is left
                                    ' out so it can take whatever remains.
                                    intSumColumnWidth += objListColumn.ColumnWidth
                                End If
                                intColumnCount += 1
                        End Select
                    Next

                    ' 可変項目がある場合
                    If intResizableColumn <> -1 Then
                        ' For example a 522-pixel list gives 500 available; with fixed columns of
                        ' 150 and 200 the resizable column gets 150. With fixed columns totalling
                        ' 460 it would get 40, which the next check raises to 70.
                        intColumnWidth(intResizableColumn) = CInt(intListWidth) - intSumColumnWidth
                        ' 最小幅指定
                        If intColumnWidth(intResizableColumn) <= 70 Then
                            intColumnWidth(intResizableColumn) = 70
                        End If
                    End If

                    ' Every ListView column is assigned, including any beyond the visible entries,
                    ' which get width 0 from the ReDim.
                    For i = 0 To UBound(intColumnWidth)
                        .Columns.Item(i).Width = intColumnWidth(i)
                    Next
                End If
            End With
        End Sub

        ''' <summary>
        ''' カラムの位置から可視カラムでのカラム位置を取得する
        ''' </summary>
        ''' <param name="iPos">カラムのPos</param>
        ''' <param name="objListColumnCollection">可視列のコレクション情報</param>
        ''' <returns>可視カラムでの位置</returns>
        ''' <remarks></remarks>
        Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListColumnCollection) As Integer
            ' Public entry point that delegates unchanged to the private GetColumn, so both return
            ' the same visible position or -1.
            Return GetColumn(iPos, objListColumnCollection)
        End Function

        ''' <summary>
        ''' カラムの位置から可視カラムでのカラム位置を取得する
        ''' </summary>
        ''' <param name="iPos">カラムのPos</param>
        ''' <param name="objListColumnCollection">可視列のコレクション情報</param>
        ''' <returns>可視カラムでの位置</returns>
        ''' <remarks></remarks>
        Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListColumnCollection) As Integer
            Dim intNo As Integer = -1
            Dim I As Integer
            Dim intVisibleNo As Integer = 0
            ' Returns the position among visible entries only, with hidden entries not counted. It returns
            ' -1 when no visible entry has ItemNo equal to iPos. A hidden entry with a matching
            ' ItemNo is skipped.
            For I = 0 To objListColumnCollection.Count - 1
                ' For example, with entries whose ItemNo values are 5 (visible), 7 (hidden) and 9
                ' (visible), iPos 9 returns 1 and iPos 7 returns -1.
                If objListColumnCollection(I).ColumnVisible Then
                    If objListColumnCollection.Item(I).ItemNo = iPos Then
                        intNo = intVisibleNo
                        Exit For
                    End If
                    intVisibleNo += 1
                End If
            Next
            Return intNo
        End Function
#End Region

#Region " 画面反映時に使用するメソッド "

        ''' <summary>
        ''' Resets both per-node flag arrays using the upper bound of myIsErrorNode, so
        ''' myIsEditedNode must be at least as long. It runs first in UpdateTree so that the flags
        ''' come only from the tree updates that follow.
        ''' </summary>
        Private Sub ClearUpdateCounter()

            Dim intIndex As Integer
            For intIndex = 0 To UBound(Me.myIsErrorNode)
                Me.myIsErrorNode(intIndex) = False
                Me.myIsEditedNode(intIndex) = False
            Next

        End Sub

        ''' <summary>
        ''' デバイスのデータを見て、ツリービューのアイコンやボタンの状態などを更新します
        ''' </summary>
        ''' <param name="objDevice"></param>
        ''' <param name="blnUpdateTrackList">追跡印刷設定の一覧を更新するかどうか</param>
        ''' <param name="blnUpdateUserList">ユーザー設定の一覧を更新するかどうか</param>
        ''' <remarks>前：モデル</remarks>
        Public Sub UpdateTree(ByVal objDevice As CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False)

            ' Starts at the enum's default value. It is set to Registered when basic info is not
            ' loaded; otherwise it is passed to UpdateAdminTree before IsAdminSettingEdited and
            ' IsAdminSettingError read it.
            Dim intEditFlag As EEditFlag

            ' 更新用前処理
            ClearUpdateCounter()

            ' 認証設定のノードのエラー・修正状態を更新
            UpdateAuthTree(objDevice)

            ' アドレス設定のノードのエラー・修正状態を更新
            UpdateAddressTree(objDevice)

            ' アドレス帳単体設定については、現在表示されているものがあれば表示内容を更新
            If Not myAbstractMfpView(TreeItem_AddressInfo) Is Nothing Then
                ' Only an address info view that is already open is redrawn; the stored view is
                ' cast to the address info form type before DispData is called.
                CType(myAbstractMfpView(TreeItem_AddressInfo), MdiChild.AddressSetting.MfpAddressInfo).DispData()
            End If

            ' 追跡印刷を使っている場合で、表示中の場合は一覧も更新
            If blnUpdateTrackList AndAlso Not myAbstractMfpView(TreeItem_TrackSetting) Is Nothing Then
                ' The track list is redrawn only when the caller asks for it and the track setting
                ' view is open; otherwise the list is left as it was.
                CType(myAbstractMfpView(TreeItem_TrackSetting), MdiChild.AuthSetting.MfpTrackSetting).DispListView()
            End If

            ' ユーザー設定が表示中の場合は一覧も更新
            If blnUpdateUserList AndAlso Not myAbstractMfpView(TreeItem_UserSetting) Is Nothing Then
                ' Same rule for the user list: it needs both the caller's flag and an open user
                ' setting view.
                CType(myAbstractMfpView(TreeItem_UserSetting), MdiChild.AuthSetting.MfpUserSetting).DispListView()
            End If

            ' 取得した設定内容をもとにツリービューを更新
            With Me.myDeviceManagementInfo
                ' The admin tree is updated only when the load configuration says basic info is
                ' loaded; otherwise the admin part counts as registered with no pending edits.
                If .LoadConfigList.ItemByFunction(EFunction.BASIC_INFO).DoLoad Then
                    UpdateAdminTree(intEditFlag, objDevice)
                Else
                    intEditFlag = EEditFlag.Registered
                End If
            End With

            ' メニュー更新
            Me.myFDeviceView.SetMenuEnabled()

            ' 本体情報を取得した場合

            Me.myAdminSettingEdited = IsAdminSettingEdited(intEditFlag)
            ' The admin edited and error states are derived only after the admin tree step,
            ' because both read intEditFlag as it stands at that point.
            Me.myAdminSettingOnError = IsAdminSettingError(intEditFlag)

            ' Any error in the authentication, address or admin settings disables writing,
            ' whatever has been edited. With no errors, writing is enabled only if at least one of
            ' the three areas has been edited.
            If Not ((Me.IsAuthSettingError) OrElse Me.IsAddressSettingError) AndAlso (Not Me.myAdminSettingOnError) Then
                ' Or, unlike OrElse, evaluates all three edited checks even when the first one is
                ' already True.
                If Me.IsAuthSettingEdited Or Me.IsAddressSettingEdited Or Me.myAdminSettingEdited Then
                    ' 編集してエラーがなければ書込み可
                    SetEnabledWriteButton(True)
                Else
                    SetEnabledWriteButton(False)
                End If
            Else
                ' エラーがあれば書込み不可
                SetEnabledWriteButton(False)
            End If

        End Sub

#End Region

    End Class

End Namespace
