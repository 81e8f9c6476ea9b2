Imports System.Globalization
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library

Namespace Utility
    ''' <summary>
    ''' Shared helpers for the user authentication list. The class keeps no instance state.
    ''' </summary>
    Public Class CUser
#Region " Constructor "
        Public Sub New()
            'Do nothing
        End Sub
#End Region

#Region " Sub-Item constant "
        '------------------------------------------------------------
        'The order of sub-item indexes
        'Depend on the order of column collection which is created in CreateListColumns() method
        '------------------------------------------------------------
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NAME As Integer = 1
        Public Const SUBITEM_ADDRESS As Integer = 2
        Public Const SUBITEM_PRINT_ENABLED As Integer = 3
        Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 4
        Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 5
        Public Const SUBITEM_ENABLED_COPY As Integer = 6
        Public Const SUBITEM_ENABLED_SCAN As Integer = 7
        Public Const SUBITEM_ENABLED_FAX As Integer = 8
        Public Const SUBITEM_ENABLED_BOX As Integer = 9
        Public Const SUBITEM_ENABLED_PRINT As Integer = 10
        Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 11
        Public Const SUBITEM_ENABLED_BW_SEND As Integer = 12
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 13
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 14
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 15
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 16
        Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = 17
        Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = 18
        Public Const SUBITEM_ENABLE_AUTHDEVICE As Integer = 19
        Public Const SUBITEM_MOBILE_PRINT As Integer = 20
        Public Const SUBITEM_ENABLE_WEBBROWSER As Integer = 21
        Public Const SUBITEM_ENABLE_USBTOBOX As Integer = 22
        Public Const SUBITEM_ACCOUNT_STOP As Integer = 23
#End Region

        ''' <summary>
        ''' Check data
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <param name="objSecurity"></param>
        ''' <param name="objAuthSetting"></param>
        ''' <param name="strErrorResource"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Validator( _
        ByRef objUserInfo As CUserInfo, _
        ByVal objSecurity As CSecurity, _
        ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting, _
        ByVal intListIndex As Integer, _
        ByVal objUserCollection As CUserInfoCollection, _
        ByVal objTrackCollection As CTrackInfoCollection, _
        ByVal blnDoTrackSetting As Boolean, _
        ByRef strErrorResource As String, _
        ByVal objDeviceInfo As CAuthDeviceSetting) As Boolean
            ' Checks run in a fixed order: format, password, track, duplicate name, card ID. The
            ' first failure returns False with strErrorResource set, and on success it stays
            ' empty. intListIndex is this row's own position in objUserCollection, so the row is
            ' not counted as its own duplicate.
            Dim intIndex As Integer
            Dim objTrackInfo As CTrackInfo
            Dim blnExist As Boolean
            Dim strName() As String
            Dim strData() As String
            Dim FindResult As Integer
            Dim FindIcCardResult As Integer
            Dim ValueResult As Byte
            Dim IcCardString As String
            Dim intLengthCount As Integer

            '-----------------------------------------------------------------------
            ' Initialize
            '-----------------------------------------------------------------------
            strErrorResource = ""

            '-----------------------------------------------------------------------
            ' Validate password format
            '-----------------------------------------------------------------------
            If Not Validater.Execute(objUserInfo.AuthUserSetting) Then
                objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError

                ' The resource is built from Define.Validater.ErrorStatus and
                ' ErrorFormatPatternValue as they stand after the format check above.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            '-----------------------------------------------------------------------
            ' Only when the auth mode isn't server, Check password
            '-----------------------------------------------------------------------
            If objAuthSetting.AuthMode.IsAuthTypeServer() = False Then
                ' Password rules apply only when authentication is not server based. Under server
                ' authentication the password is not checked here.
                If SecurityValidator(objUserInfo, objSecurity) = False Then
                    Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Password
                    objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError

                    strErrorResource = "Error_PasswordAgreement"
                    Return False
                End If
            End If

            '-----------------------------------------------------------------------
            ' Check track name
            '-----------------------------------------------------------------------
            If blnDoTrackSetting Then
                ' Runs only when the caller asks for track checks. An empty track name always
                ' passes; any other name must equal a track name in objTrackCollection.
                With objUserInfo.AuthUserSetting
                    If .TrackName <> "" Then
                        '-----------------------------------------------------------------------
                        ' Initialize
                        '-----------------------------------------------------------------------
                        blnExist = False

                        '-----------------------------------------------------------------------
                        ' Find track item from track collection. 
                        ' Check condition whether the item of clip has track name difinition or not.
                        '-----------------------------------------------------------------------
                        For Each objTrackInfo In objTrackCollection
                            If .TrackName = objTrackInfo.TrackSetting.TrackName Then
                                '-----------------------------------------------------------------------
                                ' Search result is OK.
                                '-----------------------------------------------------------------------
                                blnExist = True
                                Exit For
                            End If
                        Next

                        '-----------------------------------------------------------------------
                        ' If search result is not OK, 
                        ' add error information and exit current processing
                        '-----------------------------------------------------------------------
                        If blnExist = False Then
                            objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError

                            strErrorResource = "ValidateError_TrackNameNoEntry"

                            Return False
                        End If
                    End If

                End With
            End If

            '-----------------------------------------------------------------------
            ' Check duplicate user name and function limit intiger value.
            '-----------------------------------------------------------------------
            ReDim strName(objUserCollection.Count - 1)
            ' Both arrays keep one slot per row, and a row skipped by the filter below leaves its
            ' slot as Nothing. Array.Sort places Nothing values first and BinarySearch steps over
            ' them, so the arrays need no compacting before the searches.
            ReDim strData(objUserCollection.Count - 1)

            '-----------------------------------------------------------------------
            ' Extraction user name list from each  the user auth collection item.
            '-----------------------------------------------------------------------
            For intIndex = 0 To objUserCollection.Count - 1
                '-----------------------------------------------------------------------
                ' Item check and add
                ' 1 ) Condition that item on list is not deleted item
                ' 2 ) Condition that item on list is not be checked item
                ' 3 ) Condition that item on list has user name defined
                ' 4 ) Condition that item on list is not on Windows server user
                '       : In windows server, authentication user is managed by Windows server. Windows server is server role.
                '-----------------------------------------------------------------------
                If objUserCollection(intIndex) IsNot Nothing AndAlso _
                   objUserCollection(intIndex).IsDeleted() = False AndAlso _
                   intListIndex <> intIndex AndAlso _
                   objUserCollection(intIndex).AuthUserSetting.UserName <> "" AndAlso _
                   objUserCollection(intIndex).AuthUserSetting.ServerName.Equals("") Then
                    ' Only rows that pass this filter feed either array. Card IDs of rows with a
                    ' server name or an empty user name are therefore never compared. Stored and
                    ' searched card IDs are both upper-cased, so hex letter case does not matter.
                    strName(intIndex) = objUserCollection(intIndex).AuthUserSetting.UserName
                    strData(intIndex) = objUserCollection.Item(intIndex).UserAuthData.AuthData.ToUpper
                End If
            Next

            '-----------------------------------------------------------------------
            ' Sorting an user name list 
            '-----------------------------------------------------------------------
            Array.Sort(strName)

            '-----------------------------------------------------------------------
            ' Find the item which is set by next source
            ' objUserInfo.AuthUserSetting.UserName
            ' from array strName().
            '-----------------------------------------------------------------------
            If objUserInfo.AuthUserSetting.ServerName.Equals("") Then
                ' BinarySearch needs the array sorted with the same comparer, which Array.Sort
                ' above gives. Example: rows "bob", skipped, "amy" sort to Nothing, "amy", "bob";
                ' searching "amy" returns 1, a duplicate, while "cat" returns a negative value.
                FindResult = Array.BinarySearch(strName, objUserInfo.AuthUserSetting.UserName)

                '-----------------------------------------------------------------------
                ' If search result is 0 or more, 
                ' add error information and exit current processing.
                '-----------------------------------------------------------------------
                If 0 <= FindResult Then
                    objUserInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    strErrorResource = "ValidateError_UserNameDuplicated"
                    Return False
                End If
            End If

            '-----------------------------------------------------------------------
            'check Ic Card data repeats
            '-----------------------------------------------------------------------
            With objUserInfo
                ' Card ID checks run only under card authentication and only when an ID was
                ' entered. An empty ID passes and is not searched for duplicates. These failures
                ' set Validater.ErrorItem_AUTH_USER_SETTING but leave EditFlag as it was, unlike
                ' the earlier checks.
                If objDeviceInfo.DeviceAuthMethod = "CardAuth" Then
                    If .UserAuthData.AuthData.Length > 0 Then
                        If .UserAuthData.IsHid Then

                            ' Lengths count hex characters, two per byte: 32 characters is 16
                            ' bytes, 544 is 272, 16 is 8 and 8 is 4. The first matching type
                            ' decides the length, so branch order matters. A type not listed falls
                            ' through to the 8-character rule.
                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsFcfCampus Then

                            If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsFcfGeneral Then

                            If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsSsfc Then

                            If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsLegicPid Then

                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsMifarePid Then

                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsHidiClass Then

                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsFelicaPrivate Then

                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.CardType = "Felica" Then

                            If objUserInfo.UserAuthData.AuthData.Length <> 16 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        Else
                            If objUserInfo.UserAuthData.AuthData.Length <> 8 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        End If

                        If objUserInfo.UserAuthData.AuthData.Length > 0 Then
                            If objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                strErrorResource = "ValidateError_HexFormat"
                                Return False
                            End If

                            IcCardString = objUserInfo.UserAuthData.AuthData

                            ' Each pass parses one two-character pair as a hex byte. Example:
                            ' "0A1B" gives the pairs "0A" and "1B", that is 10 and 27. A pair such
                            ' as "G1" fails and ends the check with a hex format error.
                            For intLengthCount = 0 To (IcCardString.Length \ 2) - 1
                                If Not Byte.TryParse(IcCardString.Substring(intLengthCount * 2, 1) & IcCardString.Substring((intLengthCount * 2) + 1, 1), NumberStyles.AllowHexSpecifier, Nothing, ValueResult) Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                                    strErrorResource = "ValidateError_HexFormat"
                                    Return False
                                End If
                            Next
                        End If

                        'Search IC Card ID repeat...
                        'sort
                        Array.Sort(strData)
                        '-----------------------------------------------------------------------
                        ' Find the item which is set by next source
                        ' objUserInfo.UserAuthData.AuthData
                        ' from array strData().
                        '-----------------------------------------------------------------------
                        FindIcCardResult = Array.BinarySearch(strData, objUserInfo.UserAuthData.AuthData.ToUpper)

                        '-----------------------------------------------------------------------
                        ' If search result is 0 or more, 
                        ' add error information and exit current processing.
                        '-----------------------------------------------------------------------
                        If 0 <= FindIcCardResult Then
                            ' A match means another eligible row holds the same ID, ignoring
                            ' letter case. Card type plays no part in this comparison.
                            Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error

                            strErrorResource = "Message_IcCard_Repeat_Error"
                            Return False
                        End If
                    End If
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Judge whether track settings should be showed when display on list or not.
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As CDevice) As Boolean
            '-----------------------------------------------------------------------
            ' Authentication must be enable.
            '-----------------------------------------------------------------------
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication Then
                '-----------------------------------------------------------------------
                ' If there's no track collection information, hide track settings.
                '-----------------------------------------------------------------------
                If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing Then
                    Return False
                End If

                '-----------------------------------------------------------------------
                ' The other case, display track settings.
                '-----------------------------------------------------------------------
                Return True
            End If

            '-----------------------------------------------------------------------
            ' Authentication disabled, hide track settings.
            '-----------------------------------------------------------------------
            Return False
        End Function

        ''' <summary>
        ''' Import Data Validator
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <param name="objSecurity"></param>
        ''' <param name="objAuthSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator(ByVal objUserCollection As CUserInfoCollection, _
                                        ByVal objSecurity As CSecurity, _
                                        ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                        ByVal objTrackCollection As CTrackInfoCollection, _
                                        ByVal blnDoTrackSetting As Boolean, _
                                        ByVal objDeviceInfo As CAuthDeviceSetting)
            ' Only rows flagged INSERT are checked. The return value of Validator is dropped, so
            ' results remain only in each row's EditFlag and in
            ' Validater.ErrorItem_AUTH_USER_SETTING.
            Dim strErrorResource As String
            Dim intIndex As Integer

            '-----------------------------------------------------------------------
            ' Initialize
            '-----------------------------------------------------------------------
            strErrorResource = ""
            intIndex = 0

            '-----------------------------------------------------------------------
            ' Validate update items.
            '-----------------------------------------------------------------------
            For Each objUserInfo As CUserInfo In objUserCollection
                With objUserInfo
                    If .EditFlag = Common.CEnumDefine.EEditFlag.Appended Then
                        If Not objUserInfo Is Nothing Then
                            InitLimitValue(objUserInfo.AuthUserSetting)
                        End If

                        Validator(objUserInfo, objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)

                    End If
                End With

                ' intIndex advances for every row, checked or not, so it always equals the row's
                ' position. Each row then excludes only itself from the duplicate search.
                intIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' Validate all data.
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <param name="objSecurity"></param>
        ''' <param name="objAuthSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub AllValidator(ByVal objUserCollection As CUserInfoCollection, _
                                        ByVal objSecurity As CSecurity, _
                                        ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                        ByVal objTrackCollection As CTrackInfoCollection, _
                                        ByVal blnDoTrackSetting As Boolean, _
                                        ByVal objDeviceInfo As CAuthDeviceSetting)
            ' Checks every row, deleted ones included, after first resetting switched-off limits.
            ' The return value of Validator is dropped, so outcomes remain only in the flags it
            ' sets.
            Dim strErrorResource As String
            Dim intIndex As Integer

            '-----------------------------------------------------------------------
            ' Initialize
            '-----------------------------------------------------------------------
            strErrorResource = ""
            intIndex = 0

            '-----------------------------------------------------------------------
            ' Validate all data.
            '-----------------------------------------------------------------------
            For Each objUserInfo As CUserInfo In objUserCollection
                With objUserInfo
                    If Not objUserInfo Is Nothing Then
                        InitLimitValue(objUserInfo.AuthUserSetting)
                    End If

                    Validator(objUserInfo, objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                End With

                intIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' Validates every row not flagged DELETE. For rows that pass, the edit flag is derived by
        ''' position against objOriginalUserCollection: a row past the original count is INSERT, an
        ''' equal row is NO_CHG, and any other row is UPDATE. Rows that fail keep the flag Validator
        ''' set. Rows are matched by index, so they must keep the positions they had in the original
        ''' collection.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                        ByVal objSecurity As CSecurity, _
                                        ByVal objTrackCollection As CTrackInfoCollection, _
                                        ByVal blnDoTrackSetting As Boolean, _
                                        ByVal objUserCollection As CUserInfoCollection, _
                                        ByVal objOriginalUserCollection As CUserInfoCollection, _
                                        ByVal objDeviceInfo As CAuthDeviceSetting)
            Dim strErrorResource As String
            Dim intIndex As Integer

            '-----------------------------------------------------------------------
            ' Initialize
            '-----------------------------------------------------------------------
            strErrorResource = ""
            intIndex = 0

            '-----------------------------------------------------------------------
            ' Validate all items except for DELETE edit flag.
            '-----------------------------------------------------------------------
            With objUserCollection
                For intIndex = 0 To .Count - 1

                    If Not .Item(intIndex) Is Nothing Then
                        ' Runs on every row, deleted ones included, and before the Equals
                        ' comparison below. A limit that is switched off is therefore already "0"
                        ' when compared.
                        InitLimitValue(.Item(intIndex).AuthUserSetting)
                    End If

                    If .Item(intIndex) IsNot Nothing AndAlso .Item(intIndex).EditFlag <> Common.CEnumDefine.EEditFlag.Deleted Then
                        If Validator(.Item(intIndex), objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo) = True Then
                            If intIndex > objOriginalUserCollection.Count - 1 Then
                                .Item(intIndex).EditFlag = Common.CEnumDefine.EEditFlag.Appended
                            ElseIf .Item(intIndex).Equals(objOriginalUserCollection.Item(intIndex)) Then
                                .Item(intIndex).EditFlag = Common.CEnumDefine.EEditFlag.Registered
                            Else
                                .Item(intIndex).EditFlag = Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' Check duplication user name. It is used in case that validator is limited user item.
        ''' This method is used instead of original method in this component. 
        ''' Because of to reduce process time
        ''' </summary>
        ''' <param name="objUserInfo">User auth data to check</param>
        ''' <param name="intListIndex">Index of data in list control</param>
        ''' <param name="objUserDataCollection">User auth data collection</param>
        ''' <returns>False means data is not duplicated. True means data duplicated</returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate(ByVal objUserInfo As CUserInfo, _
                                           ByVal intListIndex As Integer, _
                                           ByVal objUserDataCollection As CUserInfoCollection, _
                                           ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting) As Boolean

            Dim intIndex As Integer
            Dim blnIsDuplicate As Boolean

            '-----------------------------------------------------------------------
            ' Initialize
            '-----------------------------------------------------------------------
            blnIsDuplicate = False

            '-----------------------------------------------------------------------
            ' If auth type is server, return
            '-----------------------------------------------------------------------
            If objAuthSetting.AuthMode.AuthType = "Server" Then
                Return False
            End If

            '-----------------------------------------------------------------------
            ' Extraction user name list from each  the user auth collection item.
            '-----------------------------------------------------------------------
            With objUserDataCollection
                For intIndex = 0 To .Count - 1
                    With .Item(intIndex)

                        '-----------------------------------------------------------------------
                        ' Item check
                        ' 1 ) Condition that item on list is not be checked item
                        ' 2 ) Condition that item on list is not deleted item
                        ' 3 ) Condition that item on list has user name defined
                        ' 4 ) Condition that item on list has the same user name
                        '-----------------------------------------------------------------------
                        If intIndex <> intListIndex AndAlso _
                           Not .IsDeleted() AndAlso _
                           .AuthUserSetting.UserName <> "" AndAlso _
                           .AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then
                            blnIsDuplicate = True
                            Exit For
                        End If
                    End With
                Next
            End With

            Return blnIsDuplicate
        End Function

        ''' <summary>
        ''' All four ByRef outputs are overwritten, and their incoming values are ignored. A row
        ''' that is both an entry and an error adds to both counts. The empty count is max minus
        ''' entries minus errors and is not clamped: max 100 with 40 entries and 3 errors gives 57,
        ''' while more rows than max gives a negative value.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication, _
                                        ByRef intMaxCount As Integer, _
                                        ByRef intEntryCount As Integer, _
                                        ByRef intEmptyCount As Integer, _
                                        ByRef intErrorCount As Integer)
            intMaxCount = GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            '-----------------------------------------------------------------------
            ' Count up data items by condition items in table which are show next
            '
            '                               +---+---+---------------------+---------------------+
            '                               | C | E | intEntryCount       | intErrorCoutn       |
            '                               +---+---+---------------------+---------------------+
            '        [DELETE]               | 0 | 0 | intEntryCount + 1   | intErrorCount       |
            '                               +---+---+---------------------+---------------------+
            '        [INSERT]               | 1 | X | intEntryCount       | intErrorCount       |
            '                               | 1 | 0 | intEntryCount + 1   | intErrorCount       |
            '                               +---+---+---------------------+---------------------+
            '        [UPDATE]               | 4 | 0 | intEntryCount + 1   | intErrorCount       |
            '                               +---+---+---------------------+---------------------+
            '        [DUPLICATION_ERR]      | 6 | X | intEntryCount       | intErrorCount + 1   |
            '        [DUPLICATION_UPDATE]   | 7 | 0 | intEntryCount + 1   | intErrorCount       |
            '                               +---+---+---------------------+---------------------+
            '        [ERR]                  | 5 | X | intEntryCount       | intErrorCount + 1   |
            '        [BUT_KEY_ERR]          | 8 | 0 | intEntryCount       | intErrorCount + 1   |
            '                               +---+---+---------------------+---------------------+
            '
            '        C : Edit flag
            '        E : Error status
            '        X : Nothing error status or error status
            '        0 ~ 8 : Error status value
            '-----------------------------------------------------------------------
            For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
                With objUserInfo
                    '-----------------------------------------------------------------------
                    ' Check entry flag.
                    '-----------------------------------------------------------------------
                    If .IsEntry Then
                        intEntryCount += 1
                    End If

                    '-----------------------------------------------------------------------
                    ' Check error flag
                    '-----------------------------------------------------------------------
                    If .IsError Then
                        intErrorCount += 1
                    End If
                End With
            Next

            '-----------------------------------------------------------------------
            ' Calculate the number of empty user auth c collection items
            '-----------------------------------------------------------------------
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub

        ''' <summary>
        ''' intOKCount is not reset here, so the caller must pass 0 or the count is added to its
        ''' existing value. A row counts only when it is an entry, not an error and not deleted. And
        ''' evaluates all three properties on every row.
        ''' </summary>
        Public Shared Sub OKDataCount(ByVal objAuthentication As CAuthentication, _
                                    ByRef intOKCount As Integer)

            '-----------------------------------------------------------------------
            ' Count up data items by condition items in table which are show next
            '
            '                               +---+---+---------------------+---------------------+
            '                               | C | E | intOKCount       |
            '                               +---+---+---------------------+---------------------+
            '        [DELETE]               | 0 | 0 | intOKCount + 1   |
            '                               +---+---+---------------------+---------------------+
            '        [INSERT]               | 1 | X | intOKCount       |
            '                               | 1 | 0 | intOKCount + 1   |
            '                               +---+---+---------------------+---------------------+
            '        [UPDATE]               | 4 | 0 | intOKCount + 1   |
            '                               +---+---+---------------------+---------------------+
            '        [DUPLICATION_ERR]      | 6 | X | intOKCount       |
            '        [DUPLICATION_UPDATE]   | 7 | 0 | intOKCount + 1   |
            '                               +---+---+---------------------+---------------------+
            '        [ERR]                  | 5 | X | intOKCount       |
            '        [BUT_KEY_ERR]          | 8 | 0 | intOKCount       |
            '                               +---+---+---------------------+---------------------+
            '
            '        C : Edit flag
            '        E : Error status
            '        X : Nothing error status or error status
            '        0 ~ 8 : Error status value
            '-----------------------------------------------------------------------
            For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
                With objUserInfo
                    '-----------------------------------------------------------------------
                    ' Check entry flag.
                    '-----------------------------------------------------------------------
                    If .IsEntry = True And .IsError = False And .IsDeleted = False Then
                        intOKCount += 1
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Auth type "None" gives 0 whatever the track type. With auth on and tracking "None" the
        ''' limit is the device capability MaxEntry; with both on it is AssignedAuthUser. CInt
        ''' throws InvalidCastException if the chosen string is not numeric.
        ''' </summary>
        Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
            Dim intMaxCount As Integer
            '-----------------------------------------------------------------------
            ' Initialize
            '-----------------------------------------------------------------------
            intMaxCount = 0

            '-----------------------------------------------------------------------
            ' Check condition and calculate the max number of user auth collection items.
            ' : If the summary of both the auth mode and the track mode is none, 
            ' : set the count value to 0.
            ' : If the auth mode is none in the summary, set the count value to 0.
            ' : If the track mode is none in the summary, set the count value to max 
            '   entry(max number of user auth collection items)
            ' : The other case, set the count value to assigned auth user.
            '-----------------------------------------------------------------------
            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" AndAlso _
                   .TrackMode.TrackType = "None" Then
                    intMaxCount = 0
                ElseIf .AuthMode.AuthType = "None" Then
                    intMaxCount = 0
                ElseIf .TrackMode.TrackType = "None" Then
                    intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)
                Else
                    intMaxCount = CInt(.AuthMode.AssignedAuthUser)
                End If
            End With

            Return intMaxCount
        End Function

        Public Shared Function IsEdited(ByVal objUserCollection As CUserInfoCollection) As Boolean
            Return objUserCollection.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objUserCollection As CUserInfoCollection) As Boolean
            Return objUserCollection.IsError()
        End Function

        ''' <summary>
        ''' Do authenticated user setting. 
        ''' If [DoEnableInit] is set to True, disable parameters will be init.
        ''' If [DoEnableInit] is set to False, only enable parameters switch off (Set default false) will be init
        ''' Then enable parameters remain in old status
        ''' </summary>
        ''' <param name="objFromData">Source object for counting user auth item.</param>
        ''' <param name="objToData">Traget object for counting user auth item.</param>
        ''' <param name="blnDoEnableInit"></param>
        ''' <returns>User auth item count. If there's no data, 0 is returned.</returns>
        ''' <remarks></remarks>
        Public Shared Function AuthUser(ByVal objFromData As CUserInfoCollection, _
                                        ByVal objToData As CUserInfoCollection, _
                                        ByVal blnDoEnableInit As Boolean, _
                                        ByVal objDeviceInfo As CDevice) As Integer
            ' Prepares every row of objFromData for another device and appends it to objToData.
            ' Returns the number appended, which equals objFromData.Count.
            ' objUserAuthDataCollection refers to objFromData itself, so its rows are modified in
            ' place.
            Dim intFrom As Integer
            Dim objUserAuthDataCollection As CUserInfoCollection
            Dim objAuthUserSetting As CAuthUserSetting
            Dim objTypeCounter As CTypeCounter
            '-----------------------------------------------------------------------
            ' Initialize
            '-----------------------------------------------------------------------
            AuthUser = 0

            '-----------------------------------------------------------------------
            ' Convert permit edit mode from disable to enable for all items 
            ' to create authenticated user setting data.
            ' Add initialized user auth data to user auth data that is source data.
            '-----------------------------------------------------------------------
            objUserAuthDataCollection = objFromData

            '-------------------------------- 
            '2.Temporary Setting.
            ' If the authentication mode changes to none, Coutner value on the user setting is clear.
            ' If the track mode changes to none, Track database on the user setting is clear.
            ' The temporary setting changes do not relate to the current authentication mode.
            ' It only relates to when the setting is applied.
            '--------------------------------
            For intFrom = 0 To objUserAuthDataCollection.Count - 1

                ' Every row is marked INSERT, so flag-based checks such as ImportDataValidator
                ' treat it as new.
                objUserAuthDataCollection.Item(intFrom).EditFlag = Common.CEnumDefine.EEditFlag.Appended

                InitReferGroupList(objUserAuthDataCollection.Item(intFrom))

                ' With blnDoEnableInit set, the listed print, send and function permissions are
                ' switched on and counters are kept. Without it, permissions stay as they were and
                ' every counter value is set to "0".
                If blnDoEnableInit Then
                    '------------------------------- 
                    'User auth setting
                    '-------------------------------
                    With objUserAuthDataCollection.Item(intFrom).AuthUserSetting

                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True

                        '------------------------------- 
                        'Function liminit
                        '-------------------------------
                        With .FunctionLimit
                            .IsEnableBox = True
                            .IsEnableCopy = True
                            .IsEnableFaxSend = True
                            .IsEnablePrint = True
                            .IsEnablePrintSend = True
                            .IsEnableScan = True
                        End With
                    End With
                Else
                    '------------------------------- 
                    'User Auth Counter
                    '-------------------------------
                    With objUserAuthDataCollection.Item(intFrom).AuthCounter
                        For Each objTypeCounter In .CopyCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter In .PrintCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter In .ScanFaxCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter In .TotalCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter In .TotalSizeCounterList
                            objTypeCounter.Count = "0"
                        Next
                    End With
                End If

                '------------------------------- 
                'User auth setting
                '-------------------------------
                objAuthUserSetting = objUserAuthDataCollection.Item(intFrom).AuthUserSetting

                '------------------------------- 
                'Track name
                '-------------------------------
                If CUser.IsVisibleTrackSetting(objDeviceInfo) Then
                    ' TrackID is always cleared. The track name is kept only if a track of that
                    ' name exists on the device; otherwise it becomes empty.
                    objAuthUserSetting.TrackID = ""
                    objAuthUserSetting.TrackName = CUser.GetTrackName(objAuthUserSetting.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                Else
                    objAuthUserSetting.TrackID = ""
                    objAuthUserSetting.TrackName = ""
                End If

                '-------------------------------- 
                'initialize BiometricAuth
                '--------------------------------
                With objUserAuthDataCollection.Item(intFrom)
                    .AuthUserSetting.BiometricAuthData = ""
                End With

                '------------------------------- 
                'User Auth Data
                '-------------------------------
                With objUserAuthDataCollection.Item(intFrom).UserAuthData
                    ' A missing card ID becomes an empty string with size "0". Later code such as
                    ' Validator can then read its Length and call ToUpper without a null check.
                    If .AuthData Is Nothing Then
                        .AuthData = ""
                        .AuthDataSize = "0"
                    End If
                End With

                '------------------------------- 
                'Add user auth item collection
                '-------------------------------
                objToData.Add(objUserAuthDataCollection.Item(intFrom))

                '-----------------------------------------------------------------------
                ' Counter up target user auth collection count for this method retun.
                '-----------------------------------------------------------------------
                AuthUser += 1
            Next
        End Function

        Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer
            Dim intEmptyCount As Integer
            Dim intEntryCount As Integer
            Dim intMaxCount As Integer
            Dim intErrorCount As Integer

            intEmptyCount = 0
            intEntryCount = 0
            intMaxCount = 0
            intErrorCount = 0

            ' Same value as the empty count from DataCount, so it can also be negative.
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)

            Return intEmptyCount
        End Function

        ''' <summary>
        ''' Create column collection for main list on user auth setting pane
        ''' </summary>
        ''' <returns>Created column collection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            ' Columns must be added in SUBITEM_ constant order, because each constant is a
            ' sub-item index into this collection. Inserting or moving a column means renumbering
            ' the constants to match.
            Dim objListColumnCollection As CListView.CListColumnCollection
            '----------------------------------------------------------------------------
            'Create column list (Notice the SubItem Index SeqNo)
            'The order of sub-item indexes
            'Depend on the order of column collection which is created in this method 
            '----------------------------------------------------------------------------
            objListColumnCollection = New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_PRINT_ENABLED, CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_COPY, CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_SCAN, CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_FAX, CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_BOX, CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))

                .Add(New CListView.CListColumn(SUBITEM_ENABLED_PRINT, CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_BW_SEND, CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))

                .Add(New CListView.CListColumn(SUBITEM_TOTAL_LIMIT, CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLE_AUTHDEVICE, CResource.GetResource("EnableAuthDevice", "", ""), 250, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_MOBILE_PRINT, CResource.GetResource("MobilePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLE_WEBBROWSER, CResource.GetResource("EnableWebBrowser", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLE_USBTOBOX, CResource.GetResource("EnableUSBtoBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ACCOUNT_STOP, CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Reset list view columns
        ''' </summary>
        ''' <param name="objListColumnCollection"></param>
        ''' <param name="lstView"></param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, _
                                           ByVal lstView As ListView)
            ' ListView.Clear removes the items as well as the columns, so rows must be added again
            ' after this call.
            With lstView
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Password validator
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <param name="objSecurity"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SecurityValidator(ByVal objUserInfo As CUserInfo, _
            ByVal objSecurity As CSecurity) As Boolean

            '-----------------------------------------------------------------------
            ' For V30
            '-----------------------------------------------------------------------
            If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
                ' The rule applies when either the high security level or the password agreement
                ' setting is on. With both off, any password passes, even an empty one.
                Dim strPassword As String
                strPassword = objUserInfo.AuthUserSetting.Password
                If PasswordAgreementOk(strPassword) = False Then
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Verify password agreement
        ''' </summary>
        ''' <param name="_Password">Target check data</param>
        ''' <returns>Right:true, Wrong:false</returns>
        ''' <remarks></remarks>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
            ' Rule: at least 8 characters, not all the same character. "aaaaaaaa" fails,
            ' "aaaaaaab" and "abcdefgh" pass, and "abc1234" fails on length. Length counts UTF-16
            ' code units.
            If _Password Is Nothing Then
                '-----------------------------------------------------------------------
                ' If the string is nothing, return error.
                '-----------------------------------------------------------------------
                Return False
            End If

            If _Password.Length < 8 Then
                '-----------------------------------------------------------------------
                ' If the string length is less than the regulation, return error.
                '-----------------------------------------------------------------------
                Return False
            End If

            Dim objFirstChar As Char = _Password.Chars(0)

            '-----------------------------------------------------------------------
            ' Check if all other characters are the same with the first character
            ' Return error if so.
            '-----------------------------------------------------------------------
            If _Password.Equals(New String(objFirstChar, _Password.Length)) Then
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' return the copy data of the user info collection. if all data would be pasted , it will be copied.
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo">Clip item device management info</param>
        ''' <param name="objClipUserCollection">Clip user collection</param>
        ''' <param name="objMyDeviceInfo">My device info</param>
        ''' <param name="objMyDeviceManagementInfo">My device management info</param>
        ''' <returns>Return the user data collection that may be pasted.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                           ByVal objClipUserCollection As CUserInfoCollection, _
                                           ByVal objMyDeviceInfo As CDevice, _
                                           ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CUserInfoCollection
            ' A clip row is dropped without notice when its user name or card ID is already used
            ' on this device. The result can therefore be shorter than the clip, or empty. An
            ' index of -1 means no row of this device is skipped in those searches.
            Dim objPasteUserCollection As CUserInfoCollection
            Dim objPasteUserInfo As CUserInfo
            Dim objClipUserInfo As CUserInfo

            '----------------------------------------------------------------------
            ' Create pasted item collection
            '----------------------------------------------------------------------
            objPasteUserCollection = New CUserInfoCollection

            '----------------------------------------------------------------------
            ' Judge whether user data name is duplicated.
            '----------------------------------------------------------------------
            For Each objClipUserInfo In objClipUserCollection
                '----------------------------------------------------------------------
                ' if the user name is duplicated, not add to the pasted collection info
                '----------------------------------------------------------------------
                If Not IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then

                    '----------------------------------------------------------------------
                    ' if the IC Card ID is duplicated, not add to the pasted collection info,
                    '----------------------------------------------------------------------
                    If Not IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then

                        '----------------------------------------------------------------------
                        ' Add the pasted user info to collection
                        '----------------------------------------------------------------------
                        objPasteUserInfo = PasteItem(objClipUserInfo)

                        ' If the paste item is not existed, pasted collection info of User info is added to collection.
                        If Not objPasteUserInfo Is Nothing Then

                            '----------------------------------------------------------------------
                            ' If object destination authentication mode is server, pasted collectionP inserts blank of password.
                            '----------------------------------------------------------------------
                            If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                                ' With server authentication on this device, the copied password
                                ' is cleared.
                                objPasteUserInfo.AuthUserSetting.Password = ""
                            End If

                            '----------------------------------------------------------------------
                            ' Initialization method for the track name or blank-filling
                            '
                            ' objDeviceInfo.DeviceData.Authentication.TrackCollection "" and 
                            ' When either of the objClipUserInfo.AuthUserSetting.TrackName "" was seen
                            ' From the track name on the clip side, "" add the track name to the paste destination.
                            ' When the track name of the clip side doesn't exist in the track-name-list, the paste track name will be "". Blank of track name  
                            '----------------------------------------------------------------------
                            If IsVisibleTrackSetting(objMyDeviceInfo) Then
                                objPasteUserInfo.AuthUserSetting.TrackName = GetTrackName(objPasteUserInfo.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
                            Else
                                objPasteUserInfo.AuthUserSetting.TrackName = ""
                            End If

                            '----------------------------------------------------------------------
                            ' Unless the destination and the clip side both use card authentication
                            ' with a card type that the destination supports,
                            ' Delete in the Ic card information that is set to destination authentication information.
                            '----------------------------------------------------------------------
                            With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                                ' Card data survives only when both sides use card authentication
                                ' and the clip's card type equals one of the device's two card
                                ' types. In every other case all four card fields are reset
                                ' together.
                                If .DeviceAuthMethod <> "CardAuth" OrElse _
                                   objClipUserInfo.UserAuthData.DeviceAuthMethod <> "CardAuth" OrElse _
                                   (.CardAuthSetting.CardType <> objClipUserInfo.UserAuthData.CardType AndAlso _
                                    .CardAuthSetting.CardType2 <> objClipUserInfo.UserAuthData.CardType) Then
                                    objPasteUserInfo.UserAuthData.AuthData = ""
                                    objPasteUserInfo.UserAuthData.CardType = ""
                                    objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                    objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                End If
                            End With

                            '----------------------------------------------------------------------
                            ' Init counters
                            '----------------------------------------------------------------------
                            InitLimitValue(objPasteUserInfo.AuthUserSetting)

                            '----------------------------------------------------------------------
                            ' Add user auth item to collection
                            '----------------------------------------------------------------------
                            objPasteUserCollection.Add(objPasteUserInfo)
                        End If
                    End If
                End If
            Next

            '----------------------------------------------------------------------
            ' Return pasted collection info
            '----------------------------------------------------------------------
            Return objPasteUserCollection
        End Function

        ''' <summary>
        ''' Track name cheking method for display list
        ''' </summary>
        ''' <param name="strClipTrackName"></param>
        ''' <param name="objMyTrackCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetTrackName(ByVal strClipTrackName As String, _
                                             ByVal objMyTrackCollection As CTrackInfoCollection) As String
            ' Returns the given name only when a track with that name exists in
            ' objMyTrackCollection, else an empty string. The collection is iterated directly, so
            ' callers check IsVisibleTrackSetting first, which returns False when TrackCollection
            ' is Nothing.
            Dim strTrackName As String
            Dim objTrackInfo As CTrackInfo

            strTrackName = ""

            For Each objTrackInfo In objMyTrackCollection
                If objTrackInfo.TrackSetting.TrackName = strClipTrackName Then
                    strTrackName = strClipTrackName
                    Exit For
                End If
            Next

            Return strTrackName
        End Function
        ''' <summary>
        ''' Paste item
        ''' </summary>
        ''' <param name="objClipUserInfo">Source item that will be pasted</param>
        ''' <returns>Created user auth item (copy of source item)</returns>
        ''' <remarks></remarks>
        Private Shared Function PasteItem(ByVal objClipUserInfo As CUserInfo) As CUserInfo
            ' Builds a new row from the clip item. It takes the user setting through Copy(), only
            ' AuthNo and UserType from the counter, UserAuthData through Copy(), and EditFlag and
            ' ExecuteCounterClear by assignment. The clip item's other counter values are not carried
            ' over.
            Dim objPasteUserInfo As CUserInfo

            '-----------------------------------------------------------------------
            ' Create copied clip  user auth data
            '-----------------------------------------------------------------------
            objPasteUserInfo = New CUserInfo

            With objPasteUserInfo
                .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy()

                With .AuthCounter
                    .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                    .UserType = objClipUserInfo.AuthCounter.UserType
                End With

                .EditFlag = objClipUserInfo.EditFlag
                .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
                .UserAuthData = objClipUserInfo.UserAuthData.Copy()

            End With

            Return objPasteUserInfo
        End Function
        ''' <summary>
        ''' Init limit parameters 
        ''' </summary>
        ''' <param name="objAuthUserSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As CAuthUserSetting)
            ' A limit whose switch is off is reset to "0", so a leftover value is neither kept nor
            ' compared. The four limits are handled independently.
            With objAuthUserSetting
                If Not .TotalPrint.IsLimitOn Then .TotalPrint.Limit = "0"
                If Not .ColorPrint.IsLimitOn Then .ColorPrint.Limit = "0"
                If Not .BwPrint.IsLimitOn Then .BwPrint.Limit = "0"
                If Not .BoxNumberLimit.IsLimitOn Then .BoxNumberLimit.Limit = "0"
            End With
        End Sub
        ''' <summary>
        ''' Setting Default Collection.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As CUserInfoCollection)
            ' Non-numeric limit strings, empty ones included, become "0". A Nothing row ends the
            ' whole pass, so rows after it are left unchanged.
            Dim objUserInfo As CUserInfo

            For Each objUserInfo In objUserCollection
                If objUserInfo Is Nothing Then
                    Return
                End If
                With objUserInfo.AuthUserSetting
                    If Not IsNumeric(.TotalPrint.Limit) Then
                        .TotalPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.ColorPrint.Limit) Then
                        .ColorPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BwPrint.Limit) Then
                        .BwPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then
                        .BoxNumberLimit.Limit = "0"
                    End If
                End With
            Next

        End Sub

        ''' <summary>
        ''' Get refer level item list
        ''' </summary>
        ''' <param name="blnMultiEdit">For multi edit, make blank list item</param>
        ''' <returns>Refer level item list for combo box item source</returns>
        ''' <remarks></remarks>
        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList
            ' Values are the strings "0" to "5". With blnMultiEdit a blank item comes first, which
            ' shifts every level's position by one; code that selects by index must allow for
            ' this.
            Dim objItemList As ArrayList
            objItemList = New ArrayList
            With objItemList
                If blnMultiEdit = True Then
                    .Add(New CComboBoxListItem("", ""))
                End If
                .Add(New CComboBoxListItem("0", CResource.GetResource("UserReferLevel_0", "", "")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("UserReferLevel_1", "", "")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("UserReferLevel_2", "", "")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("UserReferLevel_3", "", "")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("UserReferLevel_4", "", "")))
                .Add(New CComboBoxListItem("5", CResource.GetResource("UserReferLevel_5", "", "")))
            End With
            Return objItemList
        End Function

        ''' <summary>
        ''' Get user box count.
        ''' </summary>
        ''' <param name="strUserName">User name</param>
        ''' <param name="strServerName">Server name (Server auth type only)</param>
        ''' <param name="objUserBoxList">User box list (Private and public)</param>
        ''' <param name="blnAuthTypeServer">Is auth type server</param>
        ''' <returns>User box count</returns>
        ''' <remarks></remarks>
        Public Shared Function GetUserBoxCount(ByVal strUserName As String, _
                                             ByVal strServerName As String, _
                                             ByVal objUserBoxList As CUserBoxList, _
                                             ByVal blnAuthTypeServer As Boolean) As Integer
            ' Counts boxes with the Private or PrivateAndPublic attribute that were created under
            ' strUserName. In server mode the box's server name must also match. Example: three
            ' matching boxes, one of them on another server, give 3 normally and 2 in server mode.
            Dim i As Integer
            Dim objBoxInfo As CBoxInfo

            i = 0
            For Each objBoxInfo In objUserBoxList
                With objBoxInfo
                    If .ComInf.BoxAttribute.Attribute = "Private" _
                        Or .ComInf.BoxAttribute.Attribute = "PrivateAndPublic" Then
                        If .CreateInf.UserName = strUserName Then
                            If blnAuthTypeServer = True Then
                                If .ServerName = strServerName Then
                                    i += 1
                                End If
                            Else
                                i += 1
                            End If
                        End If
                    End If
                End With
            Next
            Return i

        End Function

        ''' <summary>
        ''' Get public box count.
        ''' </summary>
        ''' <param name="objUserBoxList">User box list (Private and public)</param>
        ''' <param name="blnAuthTypeServer">Is auth type server </param>
        ''' <returns>Public box count</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As CUserBoxList, _
                                             ByVal blnAuthTypeServer As Boolean) As Integer

            ' Counts only boxes whose attribute is "Public". PrivateAndPublic boxes are counted by
            ' GetUserBoxCount, not here.
            Dim i As Integer
            Dim objBoxInfo As CBoxInfo

            i = 0
            For Each objBoxInfo In objUserBoxList
                With objBoxInfo
                    If .ComInf.BoxAttribute.Attribute = "Public" Then
                        i += 1
                    End If

                End With
            Next
            Return i

        End Function


        ''' <summary>
        ''' Makes sure a group list exists: Nothing becomes an empty collection, and an empty one is
        ''' filled with 20 entries numbered "1" to "20". A list that already holds entries is left
        ''' alone, even if it has fewer than 20.
        ''' </summary>
        Public Shared Sub InitReferGroupList(ByVal objUserInfo As CUserInfo)
            Dim objReferLicenceGroup As CUserReferLicenceGroup
            Dim i As Integer

            With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                If .ReferGroupList Is Nothing Then
                    .ReferGroupList = New CUserReferGroupCollection
                End If
                If .ReferGroupList.Count = 0 Then
                    For i = 1 To 20
                        objReferLicenceGroup = New CUserReferLicenceGroup
                        objReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(objReferLicenceGroup)
                    Next
                End If
            End With


        End Sub

        Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As CUserInfo, _
                                           ByVal intListIndex As Integer, _
                                           ByVal objUserDataCollection As CUserInfoCollection, _
                                           ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting) As Boolean
            ' Compares against rows that use card authentication, are not deleted, hold a
            ' non-empty ID and are not the row at intListIndex. Card ID and card type must both
            ' match. An intListIndex of -1 excludes no row, since indexes start at 0.
            Dim intIndex As Integer
            Dim blnIsDuplicate As Boolean

            '-----------------------------------------------------------------------
            ' Initialize
            '-----------------------------------------------------------------------
            blnIsDuplicate = False

            '-----------------------------------------------------------------------
            ' Extraction IC card data from each  the user auth collection item.
            '-----------------------------------------------------------------------
            With objUserDataCollection
                For intIndex = 0 To .Count - 1
                    With .Item(intIndex)

                        '-----------------------------------------------------------------------
                        ' Item check
                        ' 1 ) Condition that item on list is not be checked item
                        ' 2 ) Condition that item on list is not deleted item
                        ' 3 ) Condition that item on list uses card authentication
                        ' 4 ) Condition that item on list has the same card data and card type
                        '-----------------------------------------------------------------------

                        If intIndex <> intListIndex AndAlso _
                           Not .IsDeleted() AndAlso _
                           .UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso _
                           .UserAuthData.AuthData <> "" AndAlso _
                           String.Equals(.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) AndAlso _
                           .UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then

                            blnIsDuplicate = True
                            Exit For
                        End If
                    End With
                Next
            End With

            Return blnIsDuplicate
        End Function

        Public Shared Function IsDuplicate_IcCard( _
                                                   ByVal objFromData As CUserInfoCollection, _
                                                   ByRef objToData As CUserInfoCollection, _
                                                   ByRef DeviceAuthMethod As String) As Boolean

            ' Checks every source row against every target row that is not deleted. When the card
            ' ID matches ignoring case and the card type matches, the source row's ID is cleared.
            ' The loop does not stop at the first match, so every clashing source row is cleared.
            ' A cleared ID matches nothing further because empty IDs are skipped. Returns True if
            ' any ID was cleared. When DeviceAuthMethod is not "CardAuth", nothing matches and the
            ' result is False.
            Dim intIndex As Integer
            Dim intIndex2 As Integer
            Dim blnIsDuplicate As Boolean

            blnIsDuplicate = False

            For intIndex = 0 To objFromData.Count - 1

                With objFromData(intIndex)

                    For intIndex2 = 0 To objToData.Count - 1

                        If objToData(intIndex2).IsDeleted() Then Continue For

                        If DeviceAuthMethod = "CardAuth" AndAlso _
                           .UserAuthData.AuthData <> "" AndAlso _
                           .UserAuthData.AuthData.ToUpper = objToData(intIndex2).UserAuthData.AuthData.ToUpper AndAlso _
                           .UserAuthData.CardType = objToData(intIndex2).UserAuthData.CardType Then

                            blnIsDuplicate = True
                            .UserAuthData.AuthData = ""
                        End If

                    Next

                End With
            Next
            Return blnIsDuplicate
        End Function
        ''' <summary>
        ''' the ownside refer level informationg of the copy data will be changed due to license level ref level information
        ''' .
        ''' </summary>
        ''' <param name="objUserInfoList">Copy user data collection </param>
        ''' <param name="objReferLicenceSetting">Mine device info refer licence setting</param>
        ''' <remarks></remarks>
        Public Shared Sub updateForReffer(ByVal objUserInfoList As CUserInfoCollection, ByVal objReferLicenceSetting As CReferLicenceSetting)
            ' intEnable encodes the two switches: 2 for refer level plus 1 for refer group, giving
            ' 0 to 3. The group switch and every group entry's enable flag are always turned off.
            ' Each enabled group contributes its licence ReferPossibleLevel to intMaxLevel.
            Dim objUserInfo As CUserInfo
            Dim intEnable As Integer
            Dim intLevel As Integer
            Dim intMaxLevel As Integer
            Dim i As Integer
            Dim intEnableGroup As Integer

            For Each objUserInfo In objUserInfoList
                If Not objUserInfo.AuthUserSetting.ReferLicence Is Nothing Then
                    If Not objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList Is Nothing Then
                        With objReferLicenceSetting
                            intEnable = 0
                            intLevel = 0
                            intMaxLevel = 0

                            If objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True Then
                                intEnable = 2
                            End If
                            If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = True Then
                                intEnable += 1
                            End If

                            ' Turned off before the loop and never turned back on here.
                            objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False

                            For i = 0 To objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
                                If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).IsEnable Then
                                    objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).IsEnable = False

                                    If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(i).ReferGroupNo) Then

                                        intEnableGroup = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo)
                                        If .ReferLicenceGroupList.Count >= intEnableGroup Then
                                            If IsNumeric(.ReferLicenceGroupList(i).ReferPossibleLevel) Then
                                                intLevel = CInt(.ReferLicenceGroupList(i).ReferPossibleLevel)
                                                If intMaxLevel < intLevel Then
                                                    intMaxLevel = intLevel
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next

                            ' Group only (1): the level switch is turned on and the level set to
                            ' the highest group level. Both (3): the level becomes the higher of
                            ' its own value and the group levels; for example, own level 3 with
                            ' group levels 2 and 4 gives 4. Level only (2) or neither (0): the
                            ' level is left as it was.
                            If intEnable = 1 Then
                                objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
                                objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(intMaxLevel)
                            ElseIf intEnable = 3 Then
                                If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) = True Then
                                    intLevel = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)
                                    If intMaxLevel < intLevel Then
                                        intMaxLevel = intLevel
                                    End If
                                End If
                                objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(intMaxLevel)
                            End If
                        End With
                    End If
                End If
            Next

        End Sub
    End Class
End Namespace
