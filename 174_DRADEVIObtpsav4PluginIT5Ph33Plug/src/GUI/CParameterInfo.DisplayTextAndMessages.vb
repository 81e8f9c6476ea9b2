' Turns raw device setting values (edit flags, string codes, integers, booleans and parameter
' objects) into the display text that the GUI shows for them. Each function picks a branch with
' Select Case or If and returns one of the class's message fields, which the code here only reads,
' so every result reflects whatever those fields hold at the time of the call. A value that no
' branch recognises gives an empty string or the literal "-", never an error text. A few functions
' build composite text instead: GetAddressPhone joins a number with a name looked up in optional
' collections, and GetLimitManage and GetCounterLimit format limits and counters. No call order is
' needed, because no function here changes shared state.
Option Strict Off
Option Explicit On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address

Namespace GUI
    Partial Public Class CParameterInfo
#Region "Parameter Message"

#Region "EditFlag"
        ''' <summary>
        ''' GetStatusMessage
        ''' ステータスのメッセージを取得する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetStatusMessage(ByVal objEditFlag As EEditFlag) As String
            ' Every branch returns a display string and never Nothing. Unknown flags and
            ' EEditFlag.Registered both give an empty string, so callers can show the result directly.
            ' Index 3 of myEditModeString is never read here because None skips the table.
            Select Case objEditFlag
                ' The mapping skips index 3, so myEditModeString needs at least eight entries for
                ' the Creation branch, which reads index 7, to return.
                Case EEditFlag.Appended
                    Return myEditModeString(0)           '追加
                Case EEditFlag.Modified
                    Return myEditModeString(1)           '更新
                Case EEditFlag.Deleted
                    Return myEditModeString(2)           '削除
                Case EEditFlag.Registered
                    Return ""                            '変更なし
                Case EEditFlag.OnError
                    Return myEditModeString(4)           '削除不可
                Case EEditFlag.OnErrorDuplicate
                    Return myEditModeString(5)           '一時領域に移動
                Case EEditFlag.NotEdited
                    Return myEditModeString(6)           '有効に移動
                Case EEditFlag.Creation
                    Return myEditModeString(7)           '次回起動時に追加
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Copy Type Name"
        ''' <summary>
        ''' GetBookCopyTypeName
        ''' 原稿種別設定の表示名を返す
        ''' </summary>
        ''' <param name="strType">種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBookCopyTypeName(ByVal strType As String) As String
            ' Each type code maps to its own display-name field. Nothing or any other code falls
            ' to Case Else and gives "", so an unknown code produces no text rather than the raw
            ' value.
            Select Case strType
                Case "Book"                 '両面ブック
                    Return myBookCopyTypeNameBook
                Case "Divide"               '見開き分割
                    Return myBookCopyTypeNameDivide
                Case "FrontCover"           '表紙
                    Return myBookCopyTypeNameFront
                Case "FrontRearCover"       '表裏表紙
                    Return myBookCopyTypeNameFrontRear
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Copy Bind Name"
        ''' <summary>
        ''' GetBookCopyBindName
        ''' 表紙再利用の綴じ位置を返す
        ''' </summary>
        ''' <param name="strBind"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBookCopyBindName(ByVal strBind As String) As String
            ' Only the two bind codes are recognised. Nothing and every other value return "".
            Select Case strBind
                Case "RightBind"            '右綴じ
                    Return myBookCopyBindNameRight
                Case "LeftBind"             '左綴じ
                    Return myBookCopyBindNameLeft
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' GetPageCopyBindName
        ''' ページコピーのとじ位置を返す
        ''' </summary>
        ''' <param name="strBind">とじ位置</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPageCopyBindName(ByVal strBind As String) As String
            ' Takes the same two codes as GetBookCopyBindName but reads separate page-copy fields,
            ' so book copy and page copy can word the same code differently.
            Select Case strBind
                Case "LeftBind"
                    Return myPageCopyBindNameLeft
                Case "RightBind"
                    Return myPageCopyBindNameRight
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Bind Direction Name"
        ''' <summary>
        ''' GetBindDirectionName
        ''' 到着データの向きを返す
        ''' </summary>
        ''' <param name="strBindDirection">到着データの向き</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As SendGroupType) As String
            ' The text is chosen from strBindDirection alone: "Left" and "Top" map to their
            ' fields, and anything else gives "".
            Select Case strBindDirection
                Case "Left"         '左綴じ
                    Return myBindDirectionNameLeft
                Case "Top"          '上綴じ
                    Return myBindDirectionNameTop
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Orientation Name"
        ''' <summary>
        ''' GetOrientationName
        ''' メニュー言語の向き情報を取得するための文字列を返す
        ''' </summary>
        ''' <param name="strBindDirection">到着データの向き</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetOrientationName(ByVal strBindDirection As String) As String
            ' Maps the four side codes to direction names. An unknown side or Nothing gives "".
            Select Case strBindDirection
                Case "Top"          '上
                    Return myDirectionNameTop
                Case "Bottom"      '下
                    Return myDirectionNameBottom
                Case "Left"        '左
                    Return myDirectionNameLeft
                Case "Right"       '右
                    Return myDirectionNameRight
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Page Format Setting Name"
        ''' <summary>
        ''' GetPageFormatSettingName
        ''' ヘッダー/フッダー設定の現像単位を返す
        ''' </summary>
        ''' <param name="strPageFormat">前の設定で各ページに付加するか端に一括りで付加する</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String
            ' Three layout codes are recognised: per page, all pages, and separation page. Any
            ' other value gives "".
            Select Case strPageFormat
                Case "PerPage"
                    Return myPerPage                'ページごとに付加する
                Case "AllPage"
                    Return myAllPage                '端に一括りで付加する
                Case "SeparationPage"
                    Return mySeparationPage         '一括りで付加し、表紙などを除外する
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Duplex(Cover Duplex) Name"
        ''' <summary>
        ''' GetDuplexName 
        ''' 両面(表紙両面)の設定内容を返す
        ''' </summary>
        ''' <param name="blnDuplex">[IN] 両面設定</param>
        ''' <param name="blnCoverDuplex">[IN] 表紙両面</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String
            '表紙両面がOnの場合は「表紙両面」を返す。
            If blnCoverDuplex Then
                ' Cover duplex is checked first and wins, so (True, True) and (False, True) both
                ' give myCoverDuplex. Only when blnCoverDuplex is False does blnDuplex choose: for
                ' example, (True, False) gives myBothSide and (False, False) gives myOneSide.
                Return myCoverDuplex
            End If
            If blnDuplex Then
                Return myBothSide               '両面
            Else
                Return myOneSide                '片面
            End If
        End Function
#End Region

#Region "Attachment Option"
        ''' <summary>
        ''' GetAttachmentOption 
        ''' 添付オプションの設定内容を返す
        ''' </summary>
        ''' <param name="nType">[IN] 添付オプション 0:一括添付 1:1件ごと添付</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAttachmentOption(ByVal nType As Integer) As String
            ' Only 0 and 1 are valid codes. Negative numbers and values of 2 or more give "".
            Select Case nType
                Case 0
                    Return myAttachAll           '一括添付
                Case 1
                    Return myAttachOnebyOne      '1件ごと添付
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Special Origin Name"
        ''' <summary>
        ''' GetSpecialOriginName
        ''' 原稿モード設定の値を返す
        ''' </summary>
        ''' <param name="strSpecialOrigin">設定文字列</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String
            ' Recognises "None" and "MixedOrigin". Other mode codes give "".
            Select Case strSpecialOrigin
                Case "None"              '原稿モードなし
                    Return mySpecialOriginNone
                Case "MixedOrigin"       '異なるサイズ原稿混載
                    Return mySpecialOriginMixed
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Search Key"
        ''' <summary>
        ''' GetSearchKey
        ''' アドレス検索キーを返す
        ''' </summary>
        ''' <param name="strSearchKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSearchKey(ByVal strSearchKey As String) As String
            ' The kana row keys "Aa" through "Ascii" map in order to fixed indexes 0 to 9. The
            ' letter-group keys, "Other" and NO_SETTING index mySearchKey through named constants,
            ' so those entries sit wherever the constants point.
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
                Case "Other"
                    Return mySearchKey(TreeItem_FaxRoot)
                Case "Other"
                    Return mySearchKey(TreeItem_FaxMultiLine2)
                ' NO_SETTING is matched by value, the same way as the string literals above it.
                Case NO_SETTING
                    Return mySearchKey(TreeItem_SecurityRoot)
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Abbreviated Mode Name"
        ''' <summary>
        ''' 短縮宛先/プログラムキー宛先の宛先種別表示名を返す

        ''' </summary>
        ''' <param name="strSendMode">種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendModeNameSpeedDial(ByVal strSendMode As String) As String
            ' Forwards with blnEntry fixed at True. GetSendModeName reads blnEntry only in the
            ' ProgramKey branch, so for SpeedDial this value has no effect on the result.
            Return GetSendModeName(strSendMode, AbbrType.SpeedDial, True)
        End Function

        ''' <summary>
        ''' 短縮宛先/プログラムキー宛先の宛先種別表示名を返す

        ''' </summary>
        ''' <param name="strSendMode">種別</param>
        ''' <param name="blnEntry">エントリー登録フラグ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendModeNameProgramKey(ByVal strSendMode As String, ByVal blnEntry As Boolean) As String
            ' The caller's blnEntry matters only when strSendMode is "None". Every other mode
            ' returns the same text whatever the flag is.
            Return GetSendModeName(strSendMode, AbbrType.ProgramKey, blnEntry)
        End Function


        ''' <summary>
        ''' GetSendModeName
        ''' 短縮宛先/プログラムキー宛先の宛先種別表示名を返す
        ''' </summary>
        ''' <param name="strSendMode">種別</param>
        ''' <param name="enmAbbrType">短縮種別</param>
        ''' <param name="blnEntry">エントリー登録フラグ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSendModeName(ByVal strSendMode As String, ByVal enmAbbrType As AbbrType, ByVal blnEntry As Boolean) As String
            ' Only "None" also depends on enmAbbrType and blnEntry. For example, ("None",
            ' ProgramKey, True) gives index 0, while ("None", ProgramKey, False) and ("None",
            ' SpeedDial, either flag) give the TreeItem_ProgramKeySetting entry.
            Select Case strSendMode
                Case "None"
                    ' If enmAbbrType is neither SpeedDial nor ProgramKey, no inner branch returns.
                    ' Control then leaves the outer Select and reaches the final Return "".
                    Select Case enmAbbrType
                        Case AbbrType.SpeedDial
                            '(-)
                            Return mySendModeString(TreeItem_ProgramKeySetting)
                        Case AbbrType.ProgramKey
                            'エントリー宛先が一件も存在しない場合に表示 登録済エントリー第一階層に表示
                            'プログラムキー：デフォルト表示
                            If (blnEntry) Then
                                '未登録
                                Return mySendModeString(0)
                            End If
                            '(-)
                            Return mySendModeString(TreeItem_ProgramKeySetting)
                    End Select
                ' The remaining send modes map directly, using fixed indexes 1 to 9 first and then
                ' named-constant indexes for the later modes.
                Case "Email"
                    'Eメール
                    Return mySendModeString(1)
                Case "Smb"
                    '共有フォルダ
                    Return mySendModeString(2)
                Case "Box"
                    'ボックス
                    Return mySendModeString(3)
                Case "Ifax"
                    'Ｉファックス
                    Return mySendModeString(4)
                Case "Fax"
                    'ファクス
                    Return mySendModeString(5)
                Case "Abbr"
                    'エントリ
                    Return mySendModeString(6)
                Case "GroupAbbr"
                    'グループ
                    Return mySendModeString(7)
                Case "UniversalSend"
                    'ユニバーサル送信
                    Return mySendModeString(8)
                Case "Ftp"
                    'FTPサーバー
                    Return mySendModeString(9)
                Case "SipFax"
                    'SIP-FAX
                    Return mySendModeString(TreeItem_TitleSetting)
                Case "IPAddressFax"
                    'IPアドレスファクス
                    Return mySendModeString(TreeItem_TextSetting)
                Case "WebDav"
                    'WebDavサーバー
                    Return mySendModeString(TreeItem_PrefixSetting)
                Case Else
                    Return ""
            End Select

            ' Reached only from the "None" branch with an AbbrType the inner Select does not
            ' handle, because every other outer branch returns on its own.
            Return ""
        End Function

#End Region

#Region "Target Model Name"
        ''' <summary>
        ''' Gives the same mapping as GetTargetModelName, and both read the same two entries of
        ''' myTargetModelString.
        ''' </summary>
        Public Function GetTargetModelNameGroup(ByVal strDeviceType As String) As String
            Select Case strDeviceType
                Case "Monochrome"
                    Return myTargetModelString(0)
                Case "Color"
                    Return myTargetModelString(1)
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' "Monochrome" gives entry 0 and "Color" gives entry 1. Any other device type gives "".
        ''' </summary>
        Public Function GetTargetModelName(ByVal strDeviceType As String) As String
            Select Case strDeviceType
                Case "Monochrome"
                    Return myTargetModelString(0)
                Case "Color"
                    Return myTargetModelString(1)
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "送信グループ種別"
        ''' <summary>
        ''' The three send-group codes map to entries 0 to 2 of mySendGroupString. Other codes give
        ''' "".
        ''' </summary>
        Public Function GetSendGroupName(ByVal strSendGroup As String) As String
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
#End Region

#Region "電話番号"
        ''' <summary>
        ''' GetAddressPhone
        ''' 送信相手電話番号の表示を返す
        ''' 電話番号が存在しない場合(存在しない短縮 ボックス宛先など)は空文字を返す
        ''' アドレスとboxNoがコロン区切りで1つにまとめられている文字列は
        ''' BoxNo[:テキスト]を返す
        ''' </summary>
        ''' <param name="objAddressInfo">[in]送信相手の情報</param>
        ''' <param name="objAbbrCollection">[in]短縮宛先表コレクション</param>
        ''' <param name="objGroupAbbrCollection">[in]グループ短縮コレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAddressPhone(ByVal objAddressInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter.CAddressInfo, Optional ByVal objAbbrCollection As CAbbrCollection = Nothing, Optional ByVal objGroupAbbrCollection As CGroupAbbrCollection = Nothing) As String
            ' Dispatches on SendMode and returns the field that identifies the destination for
            ' that mode, such as an email address, host, phone number or box or abbreviation
            ' number. objAddressInfo must not be Nothing, since its SendMode is read first. A
            ' Nothing SendMode compares equal to "" in Visual Basic, so it takes the Case ""
            ' branch.
            Select Case objAddressInfo.SendMode
                Case "Email"            '電話番号はない
                    Return objAddressInfo.EmailMode.ToInfo
                Case "Smb"              '電話番号はない
                    Return objAddressInfo.SmbMode.Host
                Case "Box"
                    ' With an empty BoxID only the box name is returned. Otherwise the result is
                    ' "ID:Name": for example, BoxID "12" and Name "Sales" give "12:Sales".
                    If (objAddressInfo.BoxMode.BoxID = "") Then
                        Return objAddressInfo.BoxMode.Name
                    Else
                        Dim BufferBoxNo_Text As New Text.StringBuilder
                        BufferBoxNo_Text.Append(objAddressInfo.BoxMode.BoxID)
                        BufferBoxNo_Text.Append(":")
                        BufferBoxNo_Text.Append(objAddressInfo.BoxMode.Name)
                        Return BufferBoxNo_Text.ToString
                    End If
                Case "Ifax"
                    Return objAddressInfo.IfaxMode.ToInfo
                Case "Fax"
                    Return objAddressInfo.FaxMode.PhoneNumber


                ' The numeric check is made on AbbrNo, but the text is built from DispAbbrNo. A
                ' non-numeric AbbrNo, such as an empty one, gives "" without looking anything up.
                Case "Abbr"
                    '短縮番号(-1つ含む)を返す
                    If IsNumeric(objAddressInfo.AbbrNo) Then
                        Dim BufferAbbrNo_Text As New Text.StringBuilder
                        BufferAbbrNo_Text.Append(objAddressInfo.DispAbbrNo)
                        ' Scans the collection linearly for the first entry whose DispAbbrNo
                        ' equals the display number, then appends ":" and that entry's name. For
                        ' example, "001" with a matching entry named "Tokyo" gives "001:Tokyo".
                        ' With no collection or no match, only the number is returned.
                        If objAbbrCollection IsNot Nothing Then
                            With objAbbrCollection
                                For nloop As Integer = 0 To .Count - 1
                                    If .Item(nloop).DispAbbrNo = BufferAbbrNo_Text.ToString Then
                                        BufferAbbrNo_Text.Append(":")
                                        BufferAbbrNo_Text.Append(.Item(nloop).Name)
                                        ' Exit For ends the scan at the first match, so at most
                                        ' one name is appended.
                                        Exit For
                                    End If
                                Next nloop
                            End With
                        End If
                        Return BufferAbbrNo_Text.ToString
                    Else
                        Return ""
                    End If
                ' Works like the Abbr branch, but uses GroupAbbrNo for the numeric check,
                ' DispGroupAbbrNo for the text and objGroupAbbrCollection for the name lookup.
                Case "GroupAbbr"
                    'グループ短縮
                    If IsNumeric(objAddressInfo.GroupAbbrNo) Then
                        Dim BufferAbbrNo_Text As New Text.StringBuilder
                        BufferAbbrNo_Text.Append(objAddressInfo.DispGroupAbbrNo)
                        If objGroupAbbrCollection IsNot Nothing Then
                            With objGroupAbbrCollection
                                For nloop As Integer = 0 To .Count - 1
                                    If .Item(nloop).DispGroupAbbrNo = BufferAbbrNo_Text.ToString Then
                                        BufferAbbrNo_Text.Append(":")
                                        BufferAbbrNo_Text.Append(.Item(nloop).Name)
                                        Exit For
                                    End If
                                Next nloop
                            End With
                        End If
                        Return BufferAbbrNo_Text.ToString
                    Else
                        Return ""
                    End If

                ' Universal send has no destination value to show, so the branch gives an empty
                ' string.
                Case "UniversalSend"
                    '未定義値(取込不可)
                    Return ""

                Case "Ftp"
                    Return objAddressInfo.FtpServerMode.Address
                ' "None" and the empty SendMode both return "" explicitly rather than reading any
                ' mode object.
                Case "None"
                    '空文字を返す ここで返さないと何も表示されない
                    Return ""
                Case ""
                    Return ""
                Case "SipFax"
                    Return objAddressInfo.SipFaxMode.PhoneNumber
                Case "IPAddressFax"
                    Return objAddressInfo.IPAddressFaxMode.Host
                Case "WebDav"
                    Return objAddressInfo.WebDavMode.Address

            End Select
            ' Any SendMode not listed above reaches this line and gets "".
            Return ""
        End Function
#End Region
#Region "WELL_USE"
        Public Function GetWellUse(ByVal bolWellUse As Boolean) As String
            ' True gives myWellUse. False gives an empty string rather than a placeholder.
            If bolWellUse Then
                Return myWellUse
            Else
                Return ""
            End If
        End Function
#End Region

#End Region

#Region "Permission Message"
        ''' <summary>
        ''' These three fixed messages are the same fields that GetTrackPrintEnabled and
        ''' GetUserPrintEnabled choose between.
        ''' </summary>
        Public Function GetAllEnabledMessage() As String
            Return myAllEnabled
        End Function

        Public Function GetAllDisabledMessage() As String
            Return myAllDisabled
        End Function

        Public Function GetPartEnabledMessage() As String
            Return myPartEnabled
        End Function

#Region "GetTrackPrintEnabled"
        ''' <summary>
        '''  GetTrackPrintEnabled
        '''  トラック印刷権限欄の表示を返す
        '''  </summary>
        ''' <param name="objTrackSetting">トラック設定</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTrackPrintEnabled(ByVal objTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting) As String
            ' Exactly one message is appended below, so the returned text is one of the three
            ' permission messages.
            Dim strBuf As New System.Text.StringBuilder

            '印刷許可がAll,プリントアンドセンドが する,コピーがする,FAX(送信)がするの場合
            'すべて有効
            With objTrackSetting
                ' All five function limits must equal "All" for the all-enabled message, and all
                ' five must equal "Off" for the all-disabled message. Any mix, such as print "All"
                ' with the rest "Off", or any other value, gives the partial message.
                If (.FunctionLimit.EnablePrint2 = "All" AndAlso
                    .FunctionLimit.EnablePrintSend2 = "All" AndAlso
                    .FunctionLimit.EnableScan2 = "All" AndAlso
                    .FunctionLimit.EnableCopy2 = "All" AndAlso
                    .FunctionLimit.EnableFaxSend2 = "All") Then
                    strBuf.Append(myAllEnabled)
                ElseIf (.FunctionLimit.EnablePrint2 = "Off" AndAlso
                    .FunctionLimit.EnablePrintSend2 = "Off" AndAlso
                    .FunctionLimit.EnableScan2 = "Off" AndAlso
                    .FunctionLimit.EnableCopy2 = "Off" AndAlso
                    .FunctionLimit.EnableFaxSend2 = "Off") Then
                    strBuf.Append(myAllDisabled)
                Else
                    strBuf.Append(myPartEnabled)
                End If
            End With

            Return strBuf.ToString
        End Function
#End Region

#Region "GetUserPrintEnabled"
        ''' <summary>
        '''  GetUserPrintEnabled
        '''  ユーザー設定印刷許可欄の表示を返す
        '''  </summary>
        ''' <param name="objAuthUserSetting">ユーザー設定</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting) As String
            Dim strBuf As New System.Text.StringBuilder

            '印刷許可がAll,プリントアンドセンドが する,コピーがする,FAX(送信)がする,ボックスを する,USBボックス含む,住所録入力する
            'Web brouser,ユーザー認証,モバイルプリント,ファイルを上げる,ファイルをダウンロード,USBから読み込むの場合
            'すべて有効
            With objAuthUserSetting
                ' The all-enabled test covers 14 conditions: five string limits equal to "All",
                ' address manual input equal to "On", and eight boolean flags that are True. A
                ' manual input value such as "FaxOnly" is neither "On" nor "Off", so it always
                ' leads to the partial message.
                If (.FunctionLimit.EnablePrint2 = "All" AndAlso
                    .FunctionLimit.EnablePrintSend2 = "All" AndAlso
                    .FunctionLimit.EnableScan2 = "All" AndAlso
                    .FunctionLimit.EnableCopy2 = "All" AndAlso
                    .FunctionLimit.EnableFaxSend2 = "All" AndAlso
                    .FunctionLimit.IsEnableBox AndAlso
                    .FunctionLimit.IsEnableScanToUsb AndAlso
                    .FunctionLimit.EnableAddressManualInput = "On" AndAlso
                    .FunctionLimit.IsEnableWebBrowser AndAlso
                    .FunctionLimit.IsEnableAuthDevice AndAlso
                    .FunctionLimit.IsEnableMobilePrint AndAlso
                    .FunctionLimit.IsEnableFileUpload AndAlso
                    .FunctionLimit.IsEnableFileDownload AndAlso
                    .FunctionLimit.IsEnableUsbRead) Then
                    strBuf.Append(myAllEnabled)
                ElseIf (.FunctionLimit.EnablePrint2 = "Off" AndAlso
                    .FunctionLimit.EnablePrintSend2 = "Off" AndAlso
                    .FunctionLimit.EnableScan2 = "Off" AndAlso
                    .FunctionLimit.EnableCopy2 = "Off" AndAlso
                    .FunctionLimit.EnableFaxSend2 = "Off" AndAlso
                    Not (.FunctionLimit.IsEnableBox) AndAlso
                    Not (.FunctionLimit.IsEnableScanToUsb) AndAlso
                    .FunctionLimit.EnableAddressManualInput = "Off" AndAlso
                    Not (.FunctionLimit.IsEnableWebBrowser) AndAlso
                    Not (.FunctionLimit.IsEnableAuthDevice) AndAlso
                    Not (.FunctionLimit.IsEnableMobilePrint) AndAlso
                    Not (.FunctionLimit.IsEnableFileUpload) AndAlso
                    Not (.FunctionLimit.IsEnableFileDownload) AndAlso
                    Not (.FunctionLimit.IsEnableUsbRead)) Then
                    ' The all-disabled case needs the exact opposite of every one of the 14
                    ' conditions. One flag still enabled is enough to fall through to the partial
                    ' message.
                    strBuf.Append(myAllDisabled)
                Else
                    strBuf.Append(myPartEnabled)
                End If
            End With

            Return strBuf.ToString
        End Function
#End Region

#End Region

#Region "Limit Message"
#Region "GetLimitManage"
        ''' <summary>
        ''' A total print limit takes precedence. The color and monochrome limits are looked at only
        ''' when the total limit is off.
        ''' </summary>
        Public Function GetLimitManage(ByVal objTotalPrint As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTotalPrint, ByVal objColorPrint As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CColorPrint, ByVal objBwPrint As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CBwPrint) As String
            Dim strBuf As New System.Text.StringBuilder
            ' Example: with the total limit on at 1000, the result is the total label followed by
            ' ":1000", whatever the color and monochrome settings are.
            If (objTotalPrint.IsLimitOn) Then
                'トータルプリントの制限が設定されている場合
                strBuf.Append(myTotalLimit)
                strBuf.Append(":")
                strBuf.Append(objTotalPrint.Limit.ToString)
            Else
                If (objColorPrint.IsLimitOn) Then
                    'カラープリントの制限が設定されている場合
                    strBuf.Append(myColorLimit)
                    strBuf.Append(":")
                    strBuf.Append(objColorPrint.Limit.ToString)
                End If
                If (objBwPrint.IsLimitOn) Then
                    'モノクロプリントの制限が設定されている場合
                    If (strBuf.ToString <> "") Then
                        strBuf.Append(", ")
                    End If
                    strBuf.Append(myBwLimit)
                    strBuf.Append(":")
                    strBuf.Append(objBwPrint.Limit.ToString)
                End If
            End If
            Return strBuf.ToString
        End Function
#End Region

#Region "GetCounterLimit"
        ''' <summary>
        ''' Description　カウンター制限情報を取得する
        ''' </summary>
        ''' <param name="blnLimitOn">カウント制限判定 true->制限する false->制限しない</param>
        ''' <param name="strLimit">制限値</param>
        ''' <param name="strCounter">カウンター値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String) As String
            ' Builds "counter / limit". For example, (True, "500", "120") gives "120 / 500". With
            ' the limit off, strLimit is ignored and the result is "120 / " followed by
            ' myNoLimitSetting.
            Dim strBuf As New System.Text.StringBuilder

            'カウンター値
            strBuf.Append(strCounter)
            strBuf.Append(" / ")

            If (blnLimitOn = True) Then
                '100%監視
                strBuf.Append(strLimit)
            Else
                '制限しない
                strBuf.Append(myNoLimitSetting)
            End If

            Return strBuf.ToString
        End Function

        ''' <summary>
        ''' Works like GetCounterLimit without the counter prefix: it gives strLimit when the limit
        ''' is on and myNoLimitSetting when it is off.
        ''' </summary>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String) As String
            Dim strBuf As New System.Text.StringBuilder

            If (blnLimitOn = True) Then
                '100%監視
                strBuf.Append(strLimit)
            Else
                '制限しない
                strBuf.Append(myNoLimitSetting)
            End If

            Return strBuf.ToString
        End Function
#End Region
#End Region

#Region "No Setting Message"
        Public Function GetNoSettingMessage() As String
            Return myNoSetting
        End Function
#End Region

#Region "StartRunning Message"
        Public Function GetStartRunningMessage() As String
            Return myStartRunning
        End Function
#End Region

#Region "Function Enabled"
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String
            ' False gives the literal "-" rather than a message field. GetFunctionEnabled3way and
            ' GetAddressManualInputFunctionEnabled use the same placeholder.
            If blnFunctionEnabled Then
                Return myFunctionEnabled
            Else
                Return "-"
            End If
        End Function
#End Region

#Region "Function Enabled３択"
        ''' <summary>
        ''' Description　機能制限の表示用メッセージを取得する
        ''' </summary>
        ''' <param name="strFunctionEnabled">機能制限設定</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetFunctionEnabled3way(strFunctionEnabled As String) As String
            Dim bolFunctionEnabled As Boolean

            ' Nothing and the empty string return "-" here, before TryParse, so the ToUpper calls
            ' below always have text to work on.
            If (String.IsNullOrEmpty(strFunctionEnabled)) Then
                Return "-"
            End If

            ' Boolean.TryParse accepts "True" and "False" in any letter case, so "true" gives the
            ' enabled message and "FALSE" gives "-".
            If (Boolean.TryParse(strFunctionEnabled, bolFunctionEnabled)) Then
                If (bolFunctionEnabled) Then
                    Return myFunctionEnabled
                Else
                    Return "-"
                End If
            Else
                '文字列でセットされたときは文字列チェック
                If (strFunctionEnabled.ToUpper().Equals("On".ToUpper())) Then
                    Return myFunctionEnabled
                ElseIf (strFunctionEnabled.ToUpper().Equals("All".ToUpper())) Then
                    Return myFunctionEnabled
                ElseIf (strFunctionEnabled.ToUpper().Equals("BlackOnly".ToUpper())) Then
                    Return myFunctionBlackOnly
                ElseIf (strFunctionEnabled.ToUpper().Equals("Off".ToUpper())) Then
                    Return "-"
                Else
                    Return "-"
                End If
            End If
        End Function
#End Region

#Region "User manual input"
        ''' <summary>
        ''' AddressManualInputFunctionEnabled
        ''' ユーザーは、一般宛先を手入力できる に関する設定を返す
        ''' </summary>
        ''' <param name="strAddressManualInputFunctionEnabled"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAddressManualInputFunctionEnabled(ByVal strAddressManualInputFunctionEnabled As String) As String
            ' "On" gives the enabled message and "FaxOnly" gives the fax-only message. "Off",
            ' Nothing and any other value give "-".
            Select Case strAddressManualInputFunctionEnabled
                Case "On"
                    Return myFunctionEnabled
                Case "FaxOnly"
                    Return myFunctionFaxOnly

                Case Else
                    Return "-"
            End Select
        End Function
#End Region

#Region "Box Attribute Name"
        ''' <summary>
        ''' GetBoxAttribute
        ''' ボックスの属性を返す
        ''' </summary>
        ''' <param name="strAttribute">属性名</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String
            ' Seven attribute codes map to their display fields, covering single attributes and
            ' combined ones such as "GroupAndPrivate". Any other code gives "".
            Select Case strAttribute
                Case "Public"                    '公開
                    Return myBoxAttributePublic
                Case "Private"                   '非公開
                    Return myBoxAttributePrivate
                Case "PrivateAndPublic"          '非公開／公開
                    Return myBoxAttributePrivateAndPublic
                Case "AllAttribute"              '全件
                    Return myBoxAttributeAllAttribute
                Case "Group"                     'グループ
                    Return myBoxAttributeGroup
                Case "GroupAndPublic"            'グループ/公開
                    Return myBoxAttributeGroupAndPublic
                Case "GroupAndPrivate"           'グループ/非公開
                    Return myBoxAttributeGroupAndPrivate

                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Packet Attribute"
        ''' <summary>
        ''' GetPacketAttribute
        ''' パケット送受信の属性を返す
        ''' </summary>
        ''' <param name="strAttribute"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPacketAttribute(ByVal strAttribute As String) As String
            ' One lookup serves three code pairs (Allow/Deny, Enabled/Disabled, Receive/Send),
            ' each with its own field. Unknown codes give "".
            Select Case strAttribute
                Case "Allow"        '許可
                    Return myPacketAttributePermit
                Case "Deny"         '拒否
                    Return myPacketAttributeDeny
                Case "Enabled"      '可能
                    Return myPacketAttributeEnable
                Case "Disabled"     '不可
                    Return myPacketAttributeDisable
                Case "Receive"      '展開
                    Return myPacketAttributeReceive
                Case "Send"         '送信
                    Return myPacketAttributeSend
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "Box Type"
        ''' <summary>
        ''' GetBoxType
        ''' ボックスの種別を返す
        ''' </summary>
        ''' <param name="strBoxType">ボックスの種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxType(ByVal strBoxType As String) As String
            ' The three box type codes map to their names, and any other value gives "".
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
#End Region

#Region "Properties"
        ''' <summary>メッセージ 'On'</summary>
        ReadOnly Property MsgFuncON() As String
            Get
                ' These read-only properties return their message fields unchanged, with no
                ' formatting or fallback, so a field that was never set comes back as Nothing.
                Return myFunctionOn
            End Get
        End Property

        ''' <summary>メッセージ 'Off'</summary>
        ReadOnly Property MsgFuncOFF() As String
            Get
                Return myFunctionOff
            End Get
        End Property

        ''' <summary>メッセージ 'Auto'</summary>
        ReadOnly Property MsgFuncAUTO() As String
            Get
                Return myFunctionAuto
            End Get
        End Property

        ''' <summary>設定なし</summary>
        ReadOnly Property MsgFuncNoSetting() As String
            Get
                Return myFunctionNoSetting
            End Get
        End Property

        ''' <summary>設定あり</summary>
        ReadOnly Property MsgFuncSetting() As String
            Get
                Return myFunctionSetting
            End Get
        End Property
#Region "有効/無効"
        ''' <summary>有効(ツリー表示用)</summary>
        ReadOnly Property EnabledMessage() As String
            Get
                Return myEnabledMessage
            End Get
        End Property

        ''' <summary>無効(ツリー表示用)</summary>
        ReadOnly Property DisabledMessage() As String
            Get
                Return myDisabledMessage
            End Get
        End Property

        ''' <summary>On(ツリー表示用)</summary>
        ReadOnly Property OnMessage() As String
            Get
                Return myOnMessage
            End Get
        End Property

        ''' <summary>Off(ツリー表示用)</summary>
        ReadOnly Property OffMessage() As String
            Get
                Return myOffMessage
            End Get
        End Property

        ''' <summary>
        ''' The connect and manage pairs follow the same pattern and expose enabled/disabled and
        ''' on/off wording for their settings.
        ''' </summary>
        ReadOnly Property ConnectEnabledMessage() As String
            Get
                Return myConnectEnabled
            End Get
        End Property

        ReadOnly Property ConnectDisabledMessage() As String
            Get
                Return myConnectDisabled
            End Get
        End Property

        ReadOnly Property ManageOnMessage() As String
            Get
                Return myManageOn
            End Get
        End Property

        ReadOnly Property ManageOffMessage() As String
            Get
                Return myManageOff
            End Get
        End Property
#End Region

#End Region

        ''' <summary>
        ''' Like the other properties, DoUseMessage and DoUse2Message return their fields as stored.
        ''' </summary>
        ReadOnly Property DoUseMessage() As String
            Get
                Return myDoUseMessage
            End Get
        End Property

        ReadOnly Property DoUse2Message() As String
            Get
                Return myDoUse2Message
            End Get
        End Property

    End Class
End Namespace
