' Turns raw setting values from device data objects (edit-flag enums, fixed English keyword
' strings, Booleans and small integer codes) into display text held in the class's my-prefixed
' label fields and arrays. Most methods are a Select Case or If chain over exact literals, and an
' unmatched input returns "" (or "-" for the enable-style methods) instead of raising. A few
' methods build text: GetAddressPhone summarizes a destination and can resolve abbreviated-dial
' numbers against collections, GetLimitManage and GetCounterLimit build "label:value" and "counter
' / limit" strings, and the two FunctionLimit summaries reduce many flags to one of three all,
' none or partial messages. Every member here only reads the label fields, so they must be filled
' before any call, and each array must be long enough for the highest index read or that lookup
' throws IndexOutOfRangeException.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports System.Text

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Public method"

        ''' <summary>
        ''' edit flagを表す文字列を取得する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetStatusMessage(objEditFlag As CEnumDefine.EEditFlag) As String
            ' Each edit flag maps to a fixed position in myEditModeString. NotRegistered returns an
            ' empty label, so read-only rows show no status, and position 3 is not read here. An
            ' unknown flag also gives "".
            Select Case (objEditFlag)
                Case CEnumDefine.EEditFlag.Appended
                    Return myEditModeString(0)
                Case CEnumDefine.EEditFlag.Modified
                    Return myEditModeString(1)
                Case CEnumDefine.EEditFlag.Deleted
                    Return myEditModeString(2)
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return ""
                Case CEnumDefine.EEditFlag.Registered
                    Return myEditModeString(4)
                Case CEnumDefine.EEditFlag.OnError
                    Return myEditModeString(5)
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return myEditModeString(6)
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' BookCopyのTypeの名前を返却する
        ''' </summary>
        ''' <param name="strType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBookCopyTypeName(ByVal strType As String) As String

            ' The match is on exact literal values. Any other text, including Nothing, matches no
            ' case and falls through to the empty-string return below.
            Select Case strType
                Case "Book"
                    Return myBookCopyTypeNameBook

                Case "Divide"
                    Return myBookCopyTypeNameDivide

                Case "FrontCover"
                    Return myBookCopyTypeNameFront

                Case "FrontRearCover"
                    Return myBookCopyTypeNameFrontRear

            End Select

            ' An empty string rather than Nothing is returned for an unrecognized type, so the
            ' result can be concatenated or shown without a null check.
            Return ""
        End Function

        ''' <summary>
        ''' BookCopyのBindの名前を返却する
        ''' </summary>
        ''' <param name="strBind"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBookCopyBindName(ByVal strBind As String) As String

            ' Only the two bind keywords have labels. These are the same keywords that
            ' GetPageCopyBindName accepts, but they map to different label fields.
            Select Case strBind
                Case "RightBind"
                    Return myBookCopyBindNameRight

                Case "LeftBind"
                    Return myBookCopyBindNameLeft
            End Select

            Return ""
        End Function

        ''' <summary>
        ''' PagePrintのBindの名前を返却する
        ''' </summary>
        ''' <param name="strBind"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPageCopyBindName(ByVal strBind As String) As String

            ' The case order does not matter because each keyword matches at most one branch. The
            ' result comes from the page-copy label fields, not the book-copy ones.
            Select Case strBind
                Case "LeftBind"
                    Return myPageCopyBindNameLeft
                Case "RightBind"
                    Return myPageCopyBindNameRight
            End Select

            Return ""
        End Function

        ''' <summary>
        ''' BindDirectionNameの名前を返却する
        ''' </summary>
        ''' <param name="strBindDirection"></param>
        ''' <param name="enmSendGroupType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As CEnumDefine.SendGroupType) As String

            ' The result depends only on the direction string, and only "Left" and "Top" have
            ' labels here. For example, "Right" returns "" here, while GetOrientationName gives it
            ' a label.
            Select Case strBindDirection
                Case "Left"
                    Return myBindDirectionNameLeft
                Case "Top"
                    Return myBindDirectionNameTop
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' Orientationの名前を返却する
        ''' </summary>
        ''' <param name="strBindDirection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetOrientationName(ByVal strBindDirection As String) As String

            ' These four directions read the myDirectionName* fields, not the myBindDirectionName*
            ' fields. So "Left" here and "Left" in GetBindDirectionName can show different text.
            Select Case strBindDirection
                Case "Top"
                    Return myDirectionNameTop
                Case "Bottom"
                    Return myDirectionNameBottom
                Case "Left"
                    Return myDirectionNameLeft
                Case "Right"
                    Return myDirectionNameRight
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' PageFormatの名前を返却する
        ''' </summary>
        ''' <param name="strPageFormat"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String
            ' There are three page-format keywords. Any other value returns "".
            Select Case strPageFormat
                Case "PerPage"
                    Return myPerPage
                Case "AllPage"
                    Return myAllPage
                Case "SeparationPage"
                    Return mySeparationPage
            End Select

            Return ""
        End Function

        ''' <summary>
        ''' 両面or片面or両面（表紙）を返却する
        ''' </summary>
        ''' <param name="blnDuplex"></param>
        ''' <param name="blnCoverDuplex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String
            ' Cover duplex is tested first, so it wins over plain duplex. (True, True) gives
            ' myCoverDuplex, (True, False) gives myBothSide, (False, False) gives myOneSide, and
            ' (False, True) also gives myCoverDuplex. Unlike most methods here, this one never
            ' returns "".
            If blnCoverDuplex = True Then
                Return myCoverDuplex
            End If

            If blnDuplex = True Then
                Return myBothSide
            End If

            Return myOneSide

        End Function

        ''' <summary>
        ''' Attachmentの名前を返却する
        ''' </summary>
        ''' <param name="nType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAttachmentOption(ByVal nType As Integer) As String
            ' The attachment option arrives as an integer code. Only 0 and 1 have labels, and any
            ' other value, including negatives, returns "".
            Select Case nType
                Case 0
                    Return myAttachAll
                Case 1
                    Return myAttachOnebyOne
            End Select

            Return ""
        End Function

        ''' <summary>
        ''' SpecialOriginの名前を返却する
        ''' </summary>
        ''' <param name="strSpecialOrigin"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String
            ' Only "None" and "MixedOrigin" are recognized. Any other origin value returns "".
            Select Case strSpecialOrigin
                Case "None"
                    Return mySpecialOriginNone
                Case "MixedOrigin"
                    Return mySpecialOriginMixed
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' searchKeyを指定して、対応する検索キーを表す文字を返却します。
        ''' </summary>
        ''' <param name="strSearchKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSearchKey(ByVal strSearchKey As String) As String

            ' Each keyword maps to a fixed slot in mySearchKey: the first nine keywords use slots
            ' 0 to 8, "Ascii" uses 9, the eight letter groups "Abc" to "Wxyz" use 10 to 17,
            ' "Other" uses 18 and the NO_SETTING constant uses 20. Reordering the label array
            ' means updating these indexes.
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
                    Return mySearchKey(10)
                Case "Def"
                    Return mySearchKey(11)
                Case "Ghi"
                    Return mySearchKey(12)
                Case "Jkl"
                    Return mySearchKey(13)
                Case "Mno"
                    Return mySearchKey(14)
                Case "Pqrs"
                    Return mySearchKey(15)
                Case "Tuv"
                    Return mySearchKey(16)
                Case "Wxyz"
                    Return mySearchKey(17)
                Case "Other"
                    Return mySearchKey(18)
                Case "Other"
                    Return mySearchKey(19)
                ' This case matches on the constant's value. If that value equals one of the
                ' literal keywords above, the earlier case is taken first.
                Case CtrlCodeReaderConst.NO_SETTING
                    Return mySearchKey(20)
            End Select

            ' Any key not listed above returns "" and does not read the array.
            Return ""

        End Function

        ''' <summary>
        ''' SendModeを指定して、対応する送信方法を表す文字を返却します。
        ''' </summary>
        ''' <param name="strSendMode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
            ' Speed-dial lookups always pass True for the entry flag. For SpeedDial, however, the
            ' inner branch of GetSendModeName does not read that flag, so "None" always yields
            ' slot 10.
            Return Me.GetSendModeName(strSendMode, CParameterInfo.AbbrType.SpeedDial, True)
        End Function

        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
            ' The caller's entry flag is passed through unchanged. For "None" it picks between
            ' slot 0 and slot 10.
            Return Me.GetSendModeName(strSendMode, CParameterInfo.AbbrType.ProgramKey, blnEntry)
        End Function

        ''' <summary>
        ''' The mode keyword selects a slot in mySendModeString. Slots 1 to 9 and 11 to 13 are fixed
        ''' per mode. Slot 0 and slot 10 are used only by "None", where the abbreviation type and
        ''' entry flag decide between them.
        ''' </summary>
        Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, ByVal blnEntry As Boolean) As String

            Select Case strSendMode
                Case "None" ' GUI表示上Noneとなっているが、実体はProgramKey
                    ' For "None": SpeedDial gives slot 10, ProgramKey with blnEntry True gives
                    ' slot 0, and ProgramKey with blnEntry False gives slot 10.
                    Select Case (enmAbbrType)
                        Case CParameterInfo.AbbrType.SpeedDial
                            Return mySendModeString(10) ' NONE(プログラムキー)
                        Case CParameterInfo.AbbrType.ProgramKey
                            If (blnEntry) Then
                                Return mySendModeString(0) ' NONE
                            Else
                                Return mySendModeString(10) ' NONE(プログラムキー)
                            End If
                        ' Any other AbbrType leaves the inner Select without returning. Control
                        ' then drops out of the outer Select to the final Return "".
                        Case Else
                    End Select
                ' Every mode other than "None" ignores both enmAbbrType and blnEntry.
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
                Case "SipFax"   'GUI M-1136対応(MOD-007)
                    Return mySendModeString(11)
                Case "IPAddressFax"
                    Return mySendModeString(12)
                Case "WebDav"   'GUI M-606初版C対応(MOD-005)
                    Return mySendModeString(13)
            End Select

            ' This is reached for an unknown mode, or for "None" with an AbbrType other than
            ' SpeedDial or ProgramKey.
            Return ""

        End Function

        ''' <summary>
        ''' DeviceTypeに対応した機種名を返却する
        ''' </summary>
        ''' <param name="strDeviceType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String

            ' Only "Monochrome" and "Color" are recognized, mapping to slots 0 and 1 of
            ' myTargetModelString. These are the same two slots that GetTargetModelName reads for
            ' the same inputs.
            Select Case strDeviceType
                Case "Monochrome"
                    Return myTargetModelString(0)
                Case "Color"
                    Return myTargetModelString(1)
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' DeviceTypeに対応した機種名を返却する
        ''' </summary>
        ''' <param name="strDeviceType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTargetModelName(ByVal strDeviceType As String) As String

            ' The mapping is the same as in GetTargetModelNameGroup, so both methods return
            ' identical text for any input.
            Select Case strDeviceType
                Case "Monochrome"
                    Return myTargetModelString(0)
                Case "Color"
                    Return myTargetModelString(1)
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' SendGroupTypeの名前を返却する
        ''' </summary>
        ''' <param name="strSendGroup"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendGroupName(ByVal strSendGroup As String) As String
            ' The three send-group keywords map to slots 0 to 2 of mySendGroupString. Anything
            ' else returns "".
            Select Case strSendGroup
                Case "Scan"
                    Return mySendGroupString(0)
                Case "Fax"
                    Return mySendGroupString(1)
                Case "DoNotCare"
                    Return mySendGroupString(2)
            End Select

            Return ""
        End Function

        ''' <summary>
        ''' 電話番号（FAX番号）の取得
        ''' </summary>
        ''' <param name="objAddressInfo"></param>
        ''' <returns>先頭が"None"なら空、それ以外ならSendModeに応じた電話番号を返却する</returns>
        ''' <remarks></remarks>
        Public Function GetAddressPhone(ByVal objAddressInfo As DataObjectV65.Device.Address.Parameter.CAddressInfo,
                                         Optional ByVal objAbbrCollection As DataObjectV65.Device.Address.CAbbrCollection = Nothing,
                                         Optional ByVal objGroupAbbrCollection As DataObjectV65.Device.Address.CGroupAbbrCollection = Nothing) As String

            ' 送信モードFaxの場合、電話番号を返却
            Select Case objAddressInfo.SendMode
                ' Each mode reads only its own sub-object of the address. Email and Ifax use that
                ' object's ToInfo text, Smb and IPAddressFax use a host, Ftp and WebDav use an
                ' address, and Fax and SipFax use a phone number.
                Case "Email"
                    Return objAddressInfo.EmailMode.ToInfo
                Case "Smb"
                    Return objAddressInfo.SmbMode.Host
                Case "Box"
                    ' An empty BoxID shows the box name alone. Otherwise the result is "ID:Name";
                    ' for example, BoxID "12" with Name "Scan" gives "12:Scan". With VB string
                    ' equality, a Nothing BoxID also counts as empty.
                    If (objAddressInfo.BoxMode.BoxID = "") Then
                        Return objAddressInfo.BoxMode.Name
                    Else
                        Dim strbox As New StringBuilder()
                        strbox.Append(objAddressInfo.BoxMode.BoxID)
                        strbox.Append(":")
                        strbox.Append(objAddressInfo.BoxMode.Name)
                        Return strbox.ToString
                    End If
                Case "Ifax"
                    Return objAddressInfo.IfaxMode.ToInfo
                Case "Fax"
                    Return objAddressInfo.FaxMode.PhoneNumber
                Case "Abbr"
                    ' The numeric test is on AbbrNo, but the text starts from DispAbbrNo. If
                    ' AbbrNo is not numeric, the result is "" even when a display number exists.
                    If IsNumeric(objAddressInfo.AbbrNo) Then
                        Dim stb As New StringBuilder()
                        stb.Append(objAddressInfo.DispAbbrNo)
                        If (objAbbrCollection IsNot Nothing) Then
                            With objAbbrCollection
                                For ii As Integer = 0 To .Count - 1
                                    ' This comparison uses the buffer, which at this point still
                                    ' holds only the display number. For example, with "005" and a
                                    ' collection entry whose DispAbbrNo is "005" and Name is
                                    ' "Sales", the result becomes "005:Sales". With no match or no
                                    ' collection, it stays "005". Exit For stops at the first
                                    ' matching entry.
                                    If (.Item(ii).DispAbbrNo = stb.ToString) Then
                                        stb.Append(":")
                                        stb.Append(.Item(ii).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        Return stb.ToString
                    Else
                        Return ""
                    End If
                Case "GroupAbbr"
                    ' The group branch mirrors the Abbr branch. It gates on GroupAbbrNo being
                    ' numeric, starts from DispGroupAbbrNo, and appends ":Name" from the first
                    ' entry in the group collection whose DispGroupAbbrNo matches.
                    If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                        Dim stb As New StringBuilder()
                        stb.Append(objAddressInfo.DispGroupAbbrNo)
                        If (objGroupAbbrCollection IsNot Nothing) Then
                            With objGroupAbbrCollection
                                For ii As Integer = 0 To .Count - 1
                                    ' As in the Abbr branch, the buffer holds only the display
                                    ' number until a match is appended. Any later entries with the
                                    ' same number are never reached.
                                    If (.Item(ii).DispGroupAbbrNo = stb.ToString) Then
                                        stb.Append(":")
                                        stb.Append(.Item(ii).Name)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                        Return stb.ToString
                    Else
                        Return ""
                    End If
                ' UniversalSend, "None" and the empty string all return "" explicitly. Under VB
                ' string equality, a Nothing SendMode also matches the Case "" branch.
                Case "UniversalSend"
                    Return ""
                Case "Ftp"
                    Return objAddressInfo.FtpServerMode.Address
                Case "None"
                    Return ""
                Case ""
                    Return ""
            End Select

            ' GUI M-1136対応(MOD-007)
            Select Case objAddressInfo.SendMode
                ' Every branch of the first Select returns, so reaching this point means SendMode
                ' was none of those keywords. This second Select adds SipFax, IPAddressFax and
                ' WebDav.
                Case "SipFax"
                    Return objAddressInfo.SipFaxMode.PhoneNumber
                Case "IPAddressFax"
                    Return objAddressInfo.IPAddressFaxMode.Host

                    ' GUI M-606初版C対応(MOD-005)
                Case "WebDav"
                    Return objAddressInfo.WebDavMode.Address
            End Select

            ' An unrecognized mode returns "" without touching any mode sub-object.
            Return ""

        End Function

        ''' <summary>
        ''' よく使うボタンの表示 (二値変換)
        ''' </summary>
        ''' <param name="bolWellUse"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String

            ' True gives the label and False gives an empty string. By contrast,
            ' GetFunctionEnabled returns "-" for False.
            If bolWellUse = True Then
                Return myWellUse
            End If

            Return ""
        End Function

#End Region



#Region "ログイン後設定（制限ユーザ設定） 用"

        ''' <summary>
        ''' 機能制限（制限ユーザー設定）　用
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetAllEnabledMessage() As String

            ' This returns the same field that GetTrackPrintEnabled and GetUserPrintEnabled use
            ' when every checked function is fully enabled. Together with the next two getters, it
            ' exposes each possible summary string.
            Return myAllEnabled

        End Function

        Public Function GetAllDisabledMessage() As String
            Return myAllDisabled
        End Function

        Public Function GetPartEnabledMessage() As String
            Return myPartEnabled
        End Function

        ''' <summary>
        ''' (制限ユーザ設定）印刷実績設定用
        ''' </summary>
        ''' <param name="objTrackSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting) As String

            Dim stb As System.Text.StringBuilder

            stb = New System.Text.StringBuilder()
            ' Five FunctionLimit values are checked. All five "All" gives myAllEnabled, all five
            ' "Off" gives myAllDisabled, and any mix gives myPartEnabled. For example, four "All"
            ' with Scan "Off" is partial, and so is any value other than "All" or "Off". The
            ' second test runs only if the first fails.
            With objTrackSetting

                'プリント
                'プリントしてからSend(トラック印刷がOFF)
                'スキャン
                'コピー
                'Faxからのプリント

                If (.FunctionLimit.EnablePrint2 = "All") AndAlso _
                    (.FunctionLimit.EnablePrintSend2 = "All") AndAlso _
                    (.FunctionLimit.EnableScan2 = "All") AndAlso _
                    (.FunctionLimit.EnableCopy2 = "All") AndAlso _
                    (.FunctionLimit.EnableFaxSend2 = "All") Then
                    '全て使用可能

                    stb.Append(myAllEnabled)

                ElseIf (.FunctionLimit.EnablePrint2 = "Off") AndAlso _
                    (.FunctionLimit.EnablePrintSend2 = "Off") AndAlso _
                    (.FunctionLimit.EnableScan2 = "Off") AndAlso _
                    (.FunctionLimit.EnableCopy2 = "Off") AndAlso _
                    (.FunctionLimit.EnableFaxSend2 = "Off") Then
                    '全て使用不可能

                    stb.Append(myAllDisabled)

                Else
                    '一部制限

                    stb.Append(myPartEnabled)

                End If
            End With

            ' The builder holds exactly one appended label, so the result is always one of the
            ' three summary messages.
            Return stb.ToString
        End Function

        ''' <summary>
        ''' (制限ユーザー設定)認証ユーザー設定の機能制限用
        ''' </summary>
        ''' <param name="objAuthUserSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting) As String

            Dim stb As System.Text.StringBuilder

            stb = New System.Text.StringBuilder()
            ' This summary checks eleven conditions: six strings and five Booleans. The
            ' all-enabled case needs five "All" values, manual address input "On" and every
            ' Boolean True. The all-disabled case needs "Off" everywhere and every Boolean False.
            ' A manual-input value of "FaxOnly", or any single differing flag, produces
            ' myPartEnabled.
            With objAuthUserSetting

                'プリント
                'ボックス
                'プリントしてからSend(トラック印刷がOFF)
                'スキャン
                'コピー
                'Faxからのプリント
                'USBからのスキャン
                'アドレス帳手動入力
                '認証デバイス
                '携帯電話(プリントのみ)
                'USBからのプリント

                If (.FunctionLimit.EnablePrint2 = "All") AndAlso _
                    (.FunctionLimit.EnablePrintSend2 = "All") AndAlso _
                    (.FunctionLimit.EnableScan2 = "All") AndAlso _
                    (.FunctionLimit.EnableCopy2 = "All") AndAlso _
                    (.FunctionLimit.EnableFaxSend2 = "All") AndAlso _
                    (.FunctionLimit.IsEnableBox = True) AndAlso _
                    (.FunctionLimit.IsEnableScanToUsb = True) AndAlso _
                    (.FunctionLimit.EnableAddressManualInput = "On") AndAlso _
                    (.FunctionLimit.IsEnableAuthDevice = True) AndAlso _
                    (.FunctionLimit.IsEnableMobilePrint = True) AndAlso _
                    (.FunctionLimit.IsEnableUsbRead = True) Then
                    '全て使用可能

                    stb.Append(myAllEnabled)

                ElseIf (.FunctionLimit.EnablePrint2 = "Off") AndAlso _
                    (.FunctionLimit.EnablePrintSend2 = "Off") AndAlso _
                    (.FunctionLimit.EnableScan2 = "Off") AndAlso _
                    (.FunctionLimit.EnableCopy2 = "Off") AndAlso _
                    (.FunctionLimit.EnableFaxSend2 = "Off") AndAlso _
                    (.FunctionLimit.IsEnableBox = False) AndAlso _
                    (.FunctionLimit.IsEnableScanToUsb = False) AndAlso _
                    (.FunctionLimit.EnableAddressManualInput = "Off") AndAlso _
                    (.FunctionLimit.IsEnableAuthDevice = False) AndAlso _
                    (.FunctionLimit.IsEnableMobilePrint = False) AndAlso _
                    (.FunctionLimit.IsEnableUsbRead = False) Then
                    '全て使用不可能

                    stb.Append(myAllDisabled)

                Else
                    '一部制限

                    stb.Append(myPartEnabled)

                End If
            End With

            ' As in GetTrackPrintEnabled, exactly one summary label is returned.
            Return stb.ToString
        End Function

        ''' <summary>
        ''' (制限ユーザー用)制限管理
        ''' </summary>
        ''' <param name="objTotalPrint"></param>
        ''' <param name="objColorPrint"></param>
        ''' <param name="objBwPrint"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLimitManage(ByVal objTotalPrint As DataObjectV65.Device.UserAuth.Parameter.CTotalPrint, _
                                        ByVal objColorPrint As DataObjectV65.Device.UserAuth.Parameter.CColorPrint, _
                                        ByVal objBwPrint As DataObjectV65.Device.UserAuth.Parameter.CBwPrint) As String

            ' A total limit takes priority: when it is on, the color and monochrome limits are not
            ' shown. For example, total on with limit 500 gives the total label, then ":500".
            ' Otherwise, color 100 and monochrome 200 gives "color:100, mono:200" (using the label
            ' text), monochrome alone has no leading comma, and neither gives "".
            Dim stb As New Text.StringBuilder()

            '制限管理

            If (objTotalPrint.IsLimitOn = True) Then

                '合計
                stb.Append(Me.myTotalLimit)
                ' The label and the value are separated by a bare colon with no spaces, and the
                ' value is the Limit's ToString text.
                stb.Append(":")
                stb.Append(objTotalPrint.Limit.ToString)

            Else
                'カラー
                If (objColorPrint.IsLimitOn = True) Then
                    ' Color is appended first, so when both limits are on, color always comes
                    ' before monochrome.
                    stb.Append(Me.myColorLimit)
                    stb.Append(":")
                    stb.Append(objColorPrint.Limit.ToString)
                End If

                'モノクロ
                If (objBwPrint.IsLimitOn = True) Then
                    'すでにカラー制限のエントリがある場合はカンマを挟んで追加
                    If stb.ToString <> "" Then
                        ' The separator is added only when a color entry is already in the buffer.
                        ' This keeps a lone monochrome entry free of a leading comma.
                        stb.Append(", ")
                    End If
                    stb.Append(Me.myBwLimit)
                    stb.Append(":")
                    stb.Append(objBwPrint.Limit.ToString)
                End If

            End If


            ' This can be an empty string when no limit is switched on.
            Return stb.ToString
        End Function

        ''' <summary>
        ''' 設定値がある場合と「-」表示の場合
        ''' </summary>
        ''' <param name="blnLimitOn"></param>
        ''' <param name="strLimit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String) As String
            ' The result has the form "counter / limit". For example, strCounter "120" with the
            ' limit on and strLimit "500" gives "120 / 500". With the limit off, strLimit is
            ' ignored and myNoLimitSetting takes its place.
            Dim strbuf As New Text.StringBuilder

            'カウンター
            strbuf.Append(strCounter)

            ' The separator is always written, so an empty counter still yields " / " followed by
            ' the limit text.
            strbuf.Append(" / ")

            '制限
            If (blnLimitOn = True) Then
                strbuf.Append(strLimit)
            Else
                strbuf.Append(Me.myNoLimitSetting)
            End If

            Return strbuf.ToString
        End Function

        ''' <summary>
        ''' 設定値がある場合と「-」表示の場合
        ''' </summary>
        ''' <param name="blnLimitOn"></param>
        ''' <param name="strLimit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String) As String
            ' This is the limit half of GetCounterLimit without the counter prefix. Limit on gives
            ' strLimit unchanged; limit off gives myNoLimitSetting.
            Dim strbuf As New Text.StringBuilder

            '制限
            If (blnLimitOn = True) Then
                strbuf.Append(strLimit)
            Else
                strbuf.Append(Me.myNoLimitSetting)
            End If

            Return strbuf.ToString
        End Function

#End Region

        ''' <summary>
        ''' 設定無しの場合
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNoSettingMessage() As String
            ' It returns the stored no-setting label as is, with no fallback if the field is
            ' empty.
            Return myNoSetting
        End Function

        ''' <summary>
        ''' 使用中の場合
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetStartRunningMessage() As String
            Return myStartRunning
        End Function

        ''' <summary>
        ''' 機能有効無効（使用する/使用しない）の取得
        ''' </summary>
        ''' <param name="blnFunctionEnabled"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String

            ' False gives a literal "-" rather than a label field, so the dash text is the same in
            ' every language.
            If (blnFunctionEnabled = True) Then
                Return myFunctionEnabled
            End If

            Return "-"

        End Function

        ''' <summary>
        ''' This accepts either Boolean text or a keyword. The checks run in order: null or empty
        ''' gives "-", then Boolean text, then keywords compared after ToUpper. So "all" or "ON"
        ''' gives myFunctionEnabled, "blackonly" gives myFunctionBlackOnly, and "Off" or an unknown
        ''' value such as "FaxOnly" gives "-".
        ''' </summary>
        Public Function GetFunctionEnabled3way(ByVal strFunctionEnabled As String) As String

            If String.IsNullOrEmpty(strFunctionEnabled) Then
                Return "-"
            End If

            Dim blnFunctionEnabled As Boolean
            ' Boolean.TryParse accepts "True" and "False" in any letter case. Such input returns
            ' here and never reaches the keyword tests below.
            If (Boolean.TryParse(strFunctionEnabled, blnFunctionEnabled)) Then

                If (blnFunctionEnabled = True) Then
                    Return myFunctionEnabled
                End If

                Return "-"

            End If

            ' Both sides are upper-cased, so the keyword match ignores letter case. This differs
            ' from the exact Select Case matching used elsewhere in this class.
            If (strFunctionEnabled.ToUpper.Equals("On".ToUpper)) Then
                Return myFunctionEnabled
            End If

            If (strFunctionEnabled.ToUpper.Equals("All".ToUpper)) Then
                Return myFunctionEnabled
            End If

            If (strFunctionEnabled.ToUpper.Equals("BlackOnly".ToUpper)) Then
                Return myFunctionBlackOnly
            End If

            ' "Off" gives the same "-" as the final fallback, so dropping this test would not
            ' change any result.
            If (strFunctionEnabled.ToUpper.Equals("Off".ToUpper)) Then
                Return "-"
            End If

            Return "-"

        End Function

        ''' <summary>
        ''' アドレス引用 Fax Only等
        ''' </summary>
        ''' <param name="strAddressManualInputFunctionEnabled"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAddressManualInputFunctionEnabled(ByVal strAddressManualInputFunctionEnabled As String) As String

            ' Only "On" and "FaxOnly" have labels, and they are compared as given, without the
            ' upper-casing used in GetFunctionEnabled3way. "Off" and anything else give "-".
            Select Case (strAddressManualInputFunctionEnabled)
                Case "On"
                    Return myFunctionEnabled
                Case "FaxOnly"
                    Return myFunctionFaxOnly
            End Select

            Return "-"

        End Function

        ''' <summary>
        ''' ボックス属性の名前を返却する
        ''' </summary>
        ''' <param name="strAttribute"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String
            ' There are seven box-attribute keywords, each mapped to its own label field. Combined
            ' attributes such as "GroupAndPublic" are separate keywords, not built from their
            ' parts.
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
            End Select

            Return ""
        End Function

        ''' <summary>
        ''' ボックス種別の名前を返却する
        ''' </summary>
        ''' <param name="strBoxType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxType(ByVal strBoxType As String) As String
            ' There are three box types. Any other value returns "".
            Select Case strBoxType
                Case "User"
                    Return myBoxTypeUser
                Case "Relay"
                    Return myBoxTypeRelay
                Case "BulletinBoard"
                    Return myBoxTypeBulletinBoard
            End Select

            Return ""
        End Function

#Region "プロパティ"
        ''' <summary>
        ''' "ON"を示す文字列を返却します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncON() As String
            Get
                ' Like the other properties in this region, this getter returns its label field
                ' unchanged, with no formatting or fallback.
                Return myFunctionOn
            End Get
        End Property

        ''' <summary>
        ''' "OFF"を示す文字列を返却します。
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
        ''' "AUTO"を示す文字列を返却します。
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
        ''' "設定無し"を示す文字列を返却します。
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
        ''' "設定"を示す文字列を返却します。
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
        ''' Enabledを表す文字列を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property EnabledMessage() As String
            Get
                ' This is the plain enabled label. It is a separate field from myFunctionEnabled,
                ' which the enable-style methods above return.
                Return myEnabledMessage
            End Get
        End Property

        ''' <summary>
        ''' Disabledを表す文字列を取得する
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
        ''' Onを表す文字列を取得する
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
        ''' Offを表す文字列を取得する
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
        ''' Connect Enabledを表す文字列を取得する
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
        ''' Connect Disabledを表す文字列を取得する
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
        ''' Manage Onを表す文字列を取得する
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
        ''' Manage Offを表す文字列を取得する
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
        ''' GUI画面上で、使用すると表示される項目に対して【使用(使用する/使用する)】の文言を返却します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DoUseMessage() As String
            Get
                ' This reads a field separate from myDoUse2Message, so the multi-value and
                ' two-value use labels can differ.
                Return myDoUseMessage
            End Get
        End Property

        ''' <summary>
        ''' GUI画面上で、2値設定でBulkに使用すると表示される項目に対して【使用】なる文言を返却します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DoUse2Message() As String
            Get
                Return myDoUse2Message
            End Get
        End Property

        ''' <summary>
        ''' GUI画面上で、2値設定でBulkに使用しないと表示される項目に対して【使用しない】なる文言を返却します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DoNotUse2Message() As String
            Get
                Return myDoNotUse2Message
            End Get
        End Property


        ''' <summary>
        ''' GUI画面上で、3値設定に初期値登録に使用すると表示される項目に対して【登録する】なる文言を返却します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AddInitial() As String
            Get
                Return myAddInitial
            End Get
        End Property

        ''' <summary>
        ''' GUI画面上で、括弧付き使用してを表現する場合の文字列を返却します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property QuoteMessage() As String
            Get
                Return myQuoteMessage
            End Get
        End Property

        ''' <summary>
        ''' GUI画面上で、括弧付き使用しないを表現する場合の文字列を返却します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UnquoteMessage() As String
            Get
                Return myUnquoteMessage
            End Get
        End Property

        ''' <summary>
        ''' "CanRegistMessage()"を示す文字列を返却します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CanRegistMessage() As String
            Get
                Return myCanRegistMessage
            End Get
        End Property

        ''' <summary>
        ''' CanNotRegistMessage
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CanNotRegistMessage() As String
            Get
                Return myCanNotRegistMessage
            End Get
        End Property
        ''' <summary>
        ''' "DoNotUseMessage"を示す文字列を返却します。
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
        ''' Passwordのリスト表示に表示する文字列(使用する)を返却します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PasswordEnableMessage() As String
            Get
                ' This is the password list's "in use" label. PasswordDisableMessage is its
                ' counterpart.
                Return Me.myEnablePassword
            End Get
        End Property

        ''' <summary>
        ''' トラッキング状態に応じた文言(停止・非停止)を返却する
        ''' 停止→Stop,非停止→non stop
        ''' </summary>
        ''' <param name="_Check"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property AccountStop(ByVal _Check As String) As String
            Get
                ' Because this property is Default, an indexed access on an instance, such as
                ' info("x"), resolves to it and returns myStop.
                Return myStop
            End Get
        End Property

        ''' <summary>
        ''' トラッキング状態に応じた文言(停止・非停止)を返却する
        ''' 停止→Stop,非停止→non stop
        ''' </summary>
        ''' <param name="_Check"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AccountNonStop(ByVal _Check As String) As String
            Get
                ' This property is not Default, so it must be called by name with an argument. It
                ' returns myNonStop.
                Return myNonStop
            End Get
        End Property

        ''' <summary>
        ''' Passwordのリスト表示に表示する文字列(使用しない)を返却します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PasswordDisableMessage() As String
            Get
                Return Me.myDisablePassword
            End Get
        End Property

        ''' <summary>
        ''' インポート時、パスワードが非認証のデータが
        ''' あった場合に表示する文言(Disapproval)を返却する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Disapproval() As String
            Get
                ' This returns the label shown at import for data whose password is not approved.
                ' Permission is the approved counterpart.
                Return myDisapproval
            End Get
        End Property
        ''' <summary>
        ''' インポート時、パスワードが認証のデータが
        ''' あった場合に表示する文言(Permission)を返却する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Permission() As String
            Get
                Return myPermission
            End Get
        End Property

        Public ReadOnly Property WebBrowserPermission() As String
            Get
                Return Me.myWebBrowserPermission
            End Get
        End Property

        ''' <summary>
        ''' USBからのプリント(USBメモリ中の暗号化可能ファイル)
        ''' 暗号化時に表示する文言(Encode)を返却する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property EncodeMessage() As String
            Get
                ' This returns the label for encrypted files in print-from-USB settings.
                ' NotEncodeMessage is the counterpart.
                Return myEncodeMessage
            End Get
        End Property

        ''' <summary>
        ''' USBからのプリント(USBメモリ中の暗号化可能ファイル)
        ''' 非暗号化時に表示する文言(NotEncode)を返却する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NotEncodeMessage() As String
            Get
                Return myNotEncodeMessage
            End Get
        End Property

#End Region

    End Class
End Namespace
