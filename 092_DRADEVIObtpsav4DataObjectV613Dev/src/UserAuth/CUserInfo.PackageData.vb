' Builds tab-separated text rows for a user's settings and for the user's authentication data, and
' matching header rows of column names. A shared constructor fills two ordered name lists once.
' GetPackageHeader and GetAuthDataPackageHeader join those names with tabs, and
' GetPackageDataRecord and GetAuthDataPackageDataRecord write values in the same column order, so
' the list order and the append order must change together. With isVLAN set, each header and each
' record gains one leading column. Before the auth row is built, PrepareAuthData pads the hex auth
' text to a length chosen from the card type that ConvertAuthDataType resolves, while HasAuthData
' separately checks that stored data has the length its type expects.
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter


Namespace UserAuth
    Partial Public Class CUserInfo
        ''' <summary>
        ''' パッケージデータ名称
        ''' </summary>
        Private Shared m_PackageDataName As New Collections.Specialized.StringCollection

        ''' <summary>
        ''' パッケージデータ名称
        ''' </summary>
        Private Shared m_AuthPackageDataName As New Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once before the class is first used, so both lists are filled before any header
        ''' method reads them. Adding, removing or reordering a name shifts every later column, and
        ''' the change must be mirrored in the matching record method.
        ''' </summary>
        Shared Sub New()
            'パッケージデータ名称定義
            m_PackageDataName.Add("AuthNo")
            m_PackageDataName.Add("UserType")
            m_PackageDataName.Add("Address")
            m_PackageDataName.Add("UserName")
            m_PackageDataName.Add("Password")
            m_PackageDataName.Add("PINCode")
            m_PackageDataName.Add("ServerName")
            m_PackageDataName.Add("TrackID")
            m_PackageDataName.Add("TrackName")
            m_PackageDataName.Add("EnablePrint")
            m_PackageDataName.Add("EnablePrintSend")
            m_PackageDataName.Add("EnableScan")
            m_PackageDataName.Add("EnableCopy")
            m_PackageDataName.Add("EnableFaxSend")
            m_PackageDataName.Add("EnableBox")
            m_PackageDataName.Add("BoxNumberLimitOn")
            m_PackageDataName.Add("BoxNumberLimit")
            m_PackageDataName.Add("TotalPrintLimitOn")
            m_PackageDataName.Add("TotalPrintLimit")
            m_PackageDataName.Add("BwPrintLimitOn")
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")
            m_PackageDataName.Add("ColorPrintLimitOn")
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")
            m_PackageDataName.Add("ColorSend")
            m_PackageDataName.Add("EnableReferLevel")
            m_PackageDataName.Add("ReferLevel")
            m_PackageDataName.Add("EnableReferGroup")
            m_PackageDataName.Add("ReferGroupNoList")
            m_PackageDataName.Add("ReferGroupEnableList")
            m_PackageDataName.Add("EnableScanToUsb")
            m_PackageDataName.Add("EnableAddressManualInput")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("EnablePrintColorJobLimit")
            m_PackageDataName.Add("EnableWebBrowser")
            m_PackageDataName.Add("EnableAuthDevice")
            m_PackageDataName.Add("EnableMobilePrint")
            m_PackageDataName.Add("EnableUsbRead")
            m_PackageDataName.Add("AccountStop")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("ChangePassFlg")
            m_PackageDataName.Add("EnablePrint2")
            m_PackageDataName.Add("EnablePrintSend2")
            m_PackageDataName.Add("EnableScan2")
            m_PackageDataName.Add("EnableCopy2")
            m_PackageDataName.Add("EnableFaxSend2")
            m_PackageDataName.Add("CopyCustomPatternEnable")
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")
            m_PackageDataName.Add("ScanCustomPatternEnable")
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")
            m_PackageDataName.Add("SynchronizedTrack")        'Bug#41426
            m_PackageDataName.Add("BoxOperation")
            m_PackageDataName.Add("EnableFileUpload")
            m_PackageDataName.Add("EnableFileDownload")
            m_PackageDataName.Add("EmpowermentAuthorityAdmin")
            m_PackageDataName.Add("EmpowermentAuthorityBoxAdmin")

            'パッケージデータ名称定義
            m_AuthPackageDataName.Add("UserNo")
            ' The auth list lines up with GetAuthDataPackageDataRecord column for column, and its
            ' first column, UserNo, is filled from UserAuthData.AuthNo.
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")

        End Sub
        ''' <summary>
        ''' パッケージデータ名称取得
        ''' </summary>
        ''' <param name="isVLAN">VLAN情報追加Flg</param>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            ' Tabs go only between names. Every name but the last is followed by a tab, and the
            ' last is appended bare, so a header never ends with a tab. The loop and the last-item
            ' read rely on the list being non-empty, which the shared constructor ensures.
            Dim strPackageData As New StringBuilder
            If (isVLAN) Then
                ' The record methods fill this extra first column with the fixed text "NW2".
                strPackageData.Append("NetworkType" + vbTab)
            End If

            For nIndex As Integer = 0 To m_PackageDataName.Count - 2
                strPackageData.Append(m_PackageDataName(nIndex) + vbTab)
            Next
            strPackageData.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return strPackageData.ToString
        End Function
        ''' <summary>
        ''' パッケージデータ名称取得
        ''' </summary>
        ''' <param name="isVLAN">VLAN情報追加Flg</param>
        Public Shared Function GetAuthDataPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            ' Same joining rule as GetPackageHeader, applied to the auth column names, so this
            ' header and GetAuthDataPackageDataRecord produce rows of equal width.
            Dim strPackageData As New StringBuilder
            If (isVLAN) Then
                strPackageData.Append("NetworkType" + vbTab)
            End If
            For nIndex As Integer = 0 To m_AuthPackageDataName.Count - 2
                strPackageData.Append(m_AuthPackageDataName(nIndex) + vbTab)
            Next
            strPackageData.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

            Return strPackageData.ToString
        End Function
        ''' <summary>
        ''' パッケージデータレコード取得
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False, Optional ByVal isVLAN As Boolean = False) As String
            ' Values come from AuthUserSetting in exactly the header's column order, one value per
            ' column. They are tab-separated, with no tab after the last value, so a record and
            ' GetPackageHeader with the same isVLAN split into the same number of fields.
            Dim strPackageData As New StringBuilder
            If (isVLAN) Then
                strPackageData.Append("NW2" + vbTab)
            End If

            strPackageData.Append(AuthUserSetting.AuthNo + vbTab)
            strPackageData.Append(AuthUserSetting.UserType + vbTab)
            strPackageData.Append(AuthUserSetting.Address + vbTab)
            strPackageData.Append(AuthUserSetting.UserName + vbTab)
            strPackageData.Append(AuthUserSetting.Password + vbTab)
            strPackageData.Append(AuthUserSetting.PINCode + vbTab)
            strPackageData.Append(AuthUserSetting.ServerName + vbTab)
            strPackageData.Append(AuthUserSetting.TrackID + vbTab)
            strPackageData.Append(AuthUserSetting.TrackName + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnablePrint + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnablePrintSend + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableScan + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableCopy + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableFaxSend + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableBox + vbTab)
            strPackageData.Append(AuthUserSetting.BoxNumberLimit.LimitOn + vbTab)
            strPackageData.Append(AuthUserSetting.BoxNumberLimit.Limit + vbTab)
            strPackageData.Append(AuthUserSetting.TotalPrint.LimitOn + vbTab)
            strPackageData.Append(AuthUserSetting.TotalPrint.Limit + vbTab)
            strPackageData.Append(AuthUserSetting.BwPrint.LimitOn + vbTab)
            strPackageData.Append(AuthUserSetting.BwPrint.Print + vbTab)
            strPackageData.Append(AuthUserSetting.BwPrint.Limit + vbTab)
            strPackageData.Append(AuthUserSetting.ColorPrint.LimitOn + vbTab)
            strPackageData.Append(AuthUserSetting.ColorPrint.Print + vbTab)
            strPackageData.Append(AuthUserSetting.ColorPrint.Limit + vbTab)
            strPackageData.Append(AuthUserSetting.ColorSend.Send + vbTab)
            strPackageData.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + vbTab)
            strPackageData.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + vbTab)
            strPackageData.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + vbTab)
            ' Group numbers and their enable values go into two separate columns, each joined by
            ' colons in list order, so the nth entries of the two columns belong together. For
            ' example, groups 1 and 3 with enable values True and False give "1:3" and
            ' "True:False". An empty list leaves both columns empty, because a loop to -2 does not
            ' run and the last-item step is skipped.
            Dim referGroupList As New StringBuilder
            Dim nLoopCount As Integer = AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For nIdx As Integer = 0 To nLoopCount - 2
                referGroupList.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(nIdx).ReferGroupNo & ":")
            Next
            If nLoopCount > 0 Then
                referGroupList.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(nLoopCount - 1).ReferGroupNo)
            End If
            strPackageData.Append(referGroupList.ToString)
            strPackageData.Append(vbTab)

            ' Reuses nLoopCount from the group-number column, so both columns always cover the
            ' same entries in the same order.
            Dim referGroupEnableList As New StringBuilder
            For nIdx As Integer = 0 To nLoopCount - 2
                referGroupEnableList.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(nIdx).Enable & ":")
            Next
            If nLoopCount > 0 Then
                referGroupEnableList.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(nLoopCount - 1).Enable)
            End If
            strPackageData.Append(referGroupEnableList.ToString)
            strPackageData.Append(vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableScanToUsb + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableAddressManualInput + vbTab)
            strPackageData.Append(AuthUserSetting.IconID + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableWebBrowser + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableAuthDevice + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableMobilePrint + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableUsbRead + vbTab)
            strPackageData.Append(AuthUserSetting.AccountStop + vbTab)
            ' CreateConditionAuto column: the caller's IsAppend flag, written as "True" or "False"
            ' rather than taken from the settings.
            strPackageData.Append(IsAppend.ToString + vbTab)
            ' ChangePassFlg column: "True" whenever a password value is present, even an empty
            ' string, and "False" only when Password is Nothing.
            If AuthUserSetting.Password Is Nothing Then
                strPackageData.Append(Boolean.FalseString)
            Else
                strPackageData.Append(Boolean.TrueString)
            End If
            strPackageData.Append(vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnablePrint2 + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableScan2 + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableCopy2 + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            strPackageData.Append(AuthUserSetting.CopyCustomPattern.Enable + vbTab)
            ' When the copy pattern is not enabled, the pattern column is still written, but
            ' empty, so every later column keeps its position.
            If AuthUserSetting.CopyCustomPattern.IsEnable Then
                strPackageData.Append(AuthUserSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                strPackageData.Append(vbTab)
            End If
            strPackageData.Append(AuthUserSetting.ScanCustomPattern.Enable + vbTab)
            ' Same rule for the scan pattern: it is written only when enabled, otherwise it is an
            ' empty column followed by its tab.
            If AuthUserSetting.ScanCustomPattern.IsEnable Then
                strPackageData.Append(AuthUserSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                strPackageData.Append(vbTab)
            End If
            'DB008 LPV511用追加項目-Start
            'Bug#41426 - S
            If String.IsNullOrEmpty(AuthUserSetting.SynchronizedTrack) OrElse _
               AuthUserSetting.IsSynchronizedTrack = False Then
                ' The SynchronizedTrack column falls back to "Off" when the value is blank or
                ' IsSynchronizedTrack is False. Otherwise the stored text is written unchanged.
                strPackageData.Append("Off" + vbTab)
            Else
                strPackageData.Append(AuthUserSetting.SynchronizedTrack + vbTab)
            End If
            'Bug#41426 - E
            If String.IsNullOrEmpty(AuthUserSetting.BoxOperation) OrElse _
                (AuthUserSetting.BoxOperation = "Public") Then
                ' BoxOperation is reduced to two values: blank or "Public" gives "Public", and any
                ' other text gives "Delete".
                strPackageData.Append("Public" + vbTab)
            Else
                strPackageData.Append("Delete" + vbTab)
            End If
            'DB008 LPV511用追加項目-End
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableFileUpload + vbTab)
            strPackageData.Append(AuthUserSetting.FunctionLimit.EnableFileDownload + vbTab)
            strPackageData.Append(AuthUserSetting.EmpowermentAuthority.Admin + vbTab)
            ' The final column ends the row and carries no trailing tab.
            strPackageData.Append(AuthUserSetting.EmpowermentAuthority.BoxAdmin)
            Return strPackageData.ToString
        End Function

        ''' <summary>
        ''' 認証方法と端末情報をマッピングしカードタイプを返す
        ''' </summary>
        ''' <param name="oDeviceType">認証デバイスタイプ</param>
        ''' <returns>カードタイプ</returns>
        Private Function ConvertAuthDataType(ByVal oDeviceType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal oUserDeviceType As CUserAuthData.AuthDataTypeEnum) As CAuthDeviceSetting.AuthDataTypeEnum
            ' A biometric device setting overrides the user's card type. Otherwise the user's card
            ' type is mapped to the device enum member of the same name, and any unlisted value
            ' gives None, for which PrepareAuthData picks no padding length.
            Dim Ret As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None
            If oDeviceType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                Ret = CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            Else
                Select Case oUserDeviceType
                    Case CUserAuthData.AuthDataTypeEnum.Biometric
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    Case CUserAuthData.AuthDataTypeEnum.Felica
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    Case CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    Case CUserAuthData.AuthDataTypeEnum.Hid
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    Case CUserAuthData.AuthDataTypeEnum.HidIClass
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    Case CUserAuthData.AuthDataTypeEnum.LegicPid
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    Case CUserAuthData.AuthDataTypeEnum.Mifare
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    Case CUserAuthData.AuthDataTypeEnum.MifarePid
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    Case CUserAuthData.AuthDataTypeEnum.Ssfc
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    Case CUserAuthData.AuthDataTypeEnum.Multiple
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    Case CUserAuthData.AuthDataTypeEnum.Android
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.Android
                    Case Else
                        Ret = CAuthDeviceSetting.AuthDataTypeEnum.None
                End Select
            End If
            Return Ret
        End Function
        ''' <summary>
        ''' 生体認証デバイスタイプとデータサイズ取得
        ''' </summary>
        Protected Function GetBioAuthType(ByRef nSize As Integer, bioType As String) As String
            ' Maps the biometric device name to a byte size written through ByRef nSize. "Au101"
            ' gives 376, "Au102" gives 536, and any other text, including empty, falls back to
            ' "Au101" with 376. The returned name reflects that fallback, while PrepareAuthData
            ' uses only nSize.
            Dim type = bioType
            Select Case type
                Case "Au101"
                    nSize = 376
                Case "Au102"
                    nSize = 536
                Case Else
                    '文法整合防止のデフォルト初期化以外の意味は無し
                    type = "Au101"
                    nSize = 376
            End Select
            Return type
        End Function
        ''' <summary>
        ''' 生体認証デバイスタイプとデータサイズ取得
        ''' </summary>
        Protected Function GetBioAuthTypeVLAN(ByRef nSize As Integer, bioType As String) As String
            ' Same name-to-size mapping and fallback as GetBioAuthType, reached from
            ' PrepareAuthData when the VLAN form of the auth row is being built.
            Dim type = bioType
            Select Case type
                Case "Au101"
                    nSize = 376
                Case "Au102"
                    nSize = 536
                Case Else
                    '文法整合防止のデフォルト初期化以外の意味は無し
                    type = "Au101"
                    nSize = 376
            End Select
            Return type
        End Function
        ''' <summary>
        ''' 認証データをデータサイズまで補完する
        ''' </summary>
        Private Sub PrepareAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal bioType As String, ByVal isVLAN As Boolean)
            ' fillCount is a size in bytes, and the padded text is twice as long, at two hex
            ' characters per byte. For example, Biometric with "Au102" gives 536 and pads to 1072
            ' characters, and FcfGeneral gives 272 and pads to 544.
            Dim cardType As CAuthDeviceSetting.AuthDataTypeEnum = Me.ConvertAuthDataType(deviceAuthType, Me.UserAuthData.AuthDataType)
            Dim fillCount As Integer
            Select Case cardType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If isVLAN Then
                        GetBioAuthTypeVLAN(fillCount, bioType)
                    Else
                        GetBioAuthType(fillCount, bioType)
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    fillCount = 16
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    fillCount = 16
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    fillCount = 16
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    fillCount = 272
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    fillCount = 272
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    fillCount = 272
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    fillCount = 16
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    fillCount = 16
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    fillCount = 16
                Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    fillCount = 16
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    ' For Multiple, Android and ExtraCardType the target is the data's own byte
                    ' length, so padding can only ever add to an odd-length string.
                    If Not (Me.UserAuthData.AuthData Is Nothing) Then
                        fillCount = Me.UserAuthData.AuthData.Length \ 2
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If Not (Me.UserAuthData.AuthData Is Nothing) Then
                        ' Android rounds with CInt instead of integer division. With 7 characters,
                        ' CInt(3.5) is 4, which pads to 8, whereas the \ used by Multiple and
                        ' ExtraCardType gives 3 and leaves the 7 characters as they are.
                        fillCount = CInt(Me.UserAuthData.AuthData.Length / 2)
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    If Not (Me.UserAuthData.AuthData Is Nothing) Then
                        fillCount = Me.UserAuthData.AuthData.Length \ 2
                    End If
            End Select
            ' PadRight never shortens. Felica text "0123456789ABCDEF" (16 characters) gets 16 'F's
            ' appended to reach 32, while 40 characters stay 40. A None type leaves fillCount 0
            ' and the text unchanged. The result replaces UserAuthData.AuthData on the record;
            ' AuthData2 is not padded. A Nothing AuthData is left as Nothing.
            If Not (Me.UserAuthData.AuthData Is Nothing) Then
                Me.UserAuthData.AuthData = Me.UserAuthData.AuthData.PadRight(fillCount * 2, "F"c)
            End If
        End Sub
        ''' <summary>
        ''' 認証デバイスパッケージデータレコード取得
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord(sDeviceAuthMethod As String,
                                                     deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum,
                                                     bioType As String, Optional ByVal isVLAN As Boolean = False) As String
            Dim strPackageData As New StringBuilder
            Dim sauthDataSize As Integer = 0
            ' PrepareAuthData runs first and rewrites UserAuthData.AuthData on this record, so the
            ' size and data columns below see the padded text. Because padding never shortens,
            ' calling this method again yields the same row.
            PrepareAuthData(deviceAuthType, bioType, isVLAN)
            ' AuthDataArea selects the source: "SecondArea" reads AuthData2, while "FirstArea" or
            ' any other value reads AuthData. For CardType "ExtraCardType_117" the size is the
            ' character count, and for all other card types it is the number of hex pairs, so 32
            ' characters give 16. Convert.ToInt32 rounds halves to even, so 33 characters also
            ' give 16.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sauthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length())
                Else
                    sauthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length() / 2)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sauthDataSize = Convert.ToInt32(UserAuthData.AuthData2.Length)
                Else
                    sauthDataSize = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sauthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length())
                Else
                    sauthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                End If
            End If

            If (isVLAN) Then
                strPackageData.Append("NW2" + vbTab)
            End If

            ' Column order matches GetAuthDataPackageHeader. The UserNo column takes AuthNo, and
            ' the DeviceAuthMethod column takes the caller's sDeviceAuthMethod text as given.
            strPackageData.Append(UserAuthData.AuthNo + vbTab)
            strPackageData.Append(sDeviceAuthMethod + vbTab)
            strPackageData.Append(UserAuthData.CardType + vbTab)
            strPackageData.Append(CStr(sauthDataSize) + vbTab)
            ' The data column repeats the area and card-type choice used for the size, so the size
            ' and data columns always describe the same string. The data is encoded with
            ' ConvertDataToMimeData for "ExtraCardType_117" and with ConvertHexDataToMimeData
            ' otherwise.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    strPackageData.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) + vbTab)
                Else
                    strPackageData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + vbTab)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    strPackageData.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData2) + vbTab)
                Else
                    strPackageData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) + vbTab)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    strPackageData.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) + vbTab)
                Else
                    strPackageData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + vbTab)
                End If

            End If

            ' BiometricAuthDeviceType and AuthDataArea are written as stored, and AuthDataArea
            ' closes the row with no trailing tab.
            strPackageData.Append(UserAuthData.BiometricAuthDeviceType)
            strPackageData.Append(vbTab)
            strPackageData.Append(UserAuthData.AuthDataArea)
            Return strPackageData.ToString
        End Function
        ''' <summary>
        ''' 認証データを保持しているか確認する
        ''' </summary>
        Public Function HasAuthData(deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional sBioType As String = "") As Boolean
            ' Checks run in order: an auth data object exists, at least one of AuthData and
            ' AuthData2 has text, and the device type is not None. The first check that fails
            ' returns False.
            If UserAuthData Is Nothing Then
                Return False
            Else
                If (UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0) AndAlso (UserAuthData.AuthData2 Is Nothing OrElse UserAuthData.AuthData2.Length = 0) Then
                    Return False
                Else
                    If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                        '未知の認証種別
                        Return False
                    End If

                    '2バイト単位の長さ
                    Dim nDataFormatUnitByte As Integer = 0
                    ' The length is taken from AuthData when it has text and from AuthData2 only
                    ' when AuthData is empty, counted in hex pairs. Convert.ToInt32 rounds halves
                    ' to even, so a single character gives 0.
                    If UserAuthData.AuthData IsNot Nothing AndAlso UserAuthData.AuthData.Length > 0 Then
                        nDataFormatUnitByte = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                    Else
                        nDataFormatUnitByte = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
                    End If

                    Select Case deviceAuthType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            ' An empty BiometricAuthDeviceType is filled from sBioType, which
                            ' changes the stored auth data and not only this method's result.
                            If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                                Me.UserAuthData.BiometricAuthDeviceType = sBioType
                            End If
                            If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                                If nDataFormatUnitByte <> 376 Then Return False
                            ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                                If nDataFormatUnitByte <> 536 Then Return False
                            Else
                                ' Unknown biometric names are held to 376 bytes, matching the
                                ' fallback in GetBioAuthType.
                                If nDataFormatUnitByte <> 376 Then Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            ' Each fixed-size type needs an exact byte count. Felica must be 16
                            ' hex characters (8 bytes), Mifare 8 characters, the 16-byte types 32
                            ' characters, and the 272-byte types 544 characters.
                            If nDataFormatUnitByte <> 8 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            If nDataFormatUnitByte <> 4 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            If nDataFormatUnitByte <> 16 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            If nDataFormatUnitByte <> 16 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            If nDataFormatUnitByte <> 16 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            If nDataFormatUnitByte <> 16 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            If nDataFormatUnitByte <> 272 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            If nDataFormatUnitByte <> 272 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            If nDataFormatUnitByte <> 272 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            ' Multiple accepts any length above zero bytes.
                            If nDataFormatUnitByte = 0 Then Return False
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            If nDataFormatUnitByte <> 16 Then Return False
                    End Select
                    ' Device types with no Case above, ExtraCardType and FelicaPrivate, reach this
                    ' line with any non-empty data and return True.
                    Return True
                End If
            End If
        End Function
    End Class
End Namespace
