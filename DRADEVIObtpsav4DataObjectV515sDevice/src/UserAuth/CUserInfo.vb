' Models one user-authentication record as three parts (a user setting, a counter and
' authentication data) plus an edit flag, and flattens the record into tab-separated text. A
' shared constructor fills four fixed lists of column names. Each Get…Header function joins one of
' those lists with tabs, and the matching instance Get…Record function writes its values in that
' same column order, so a header list and its record function must be changed together. The
' EditFlag value alone drives IsEntry, IsEdited, IsError, IsExist and IsDeleted.
' CUserInfoCollection keeps these records in order and answers lookup, count, duplicate-card and
' copy questions by asking each record.
Imports System
Imports System.xml.Serialization
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting

Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute("UserInfo")> _
Public Class CUserInfo

#Region "Properties"
    Private myAuthUserSetting As CAuthUserSetting       ' ¹Ù½ºÀ§¿ÕÀÇ ©·©£§Ù§ÕÁ°§äÀê
    Public Property AuthUserSetting() As CAuthUserSetting
        Get
            Return myAuthUserSetting
        End Get
        Set(ByVal Value As CAuthUserSetting)
            myAuthUserSetting = Value
        End Set
    End Property

    Private myAuthCounter As CAuthCounter               ' ©¬§¦§ó©ä ¥Ó¡¼
    Public Property AuthCounter() As CAuthCounter
        Get
            Return myAuthCounter
        End Get
        Set(ByVal Value As CAuthCounter)
            myAuthCounter = Value
        End Set
    End Property

    Private myUserAuthData As CUserAuthData       ' ©Ã§ª§Ü§Ý§Ú¬Ó©·§Þ©³©ã§Ü©³©Ð©¦©³§á©ë§Ý§Þ©³©µ§î
    Public Property UserAuthData() As CUserAuthData
        Get
            Return myUserAuthData
        End Get
        Set(ByVal Value As CUserAuthData)
            myUserAuthData = Value
        End Set
    End Property

    Private myEditFlag As CEnumDefine.EEditFlag   'EditFlag
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds a Boolean state as text. The constructor and SetDefault assign False, which Visual
    ''' Basic stores as the string "False", and IsExecuteCounterClear converts the text back.
    ''' </summary>
    Private myExecuteCounterClear As String 'Ä¶ªeªí¬å©÷®êª¬ªè©¬©è
    Public Property ExecuteCounterClear() As String
        Get
            Return myExecuteCounterClear
        End Get
        Set(ByVal Value As String)
            myExecuteCounterClear = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Creates all three parts here, so Copy, Equals and the record builders can reach
    ''' AuthUserSetting, AuthCounter and UserAuthData directly unless a caller later assigns Nothing
    ''' to one of them.
    ''' </summary>
    Public Sub New()
        myAuthUserSetting = New CAuthUserSetting
        myAuthCounter = New CAuthCounter
        myUserAuthData = New CUserAuthData
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        myExecuteCounterClear = False
    End Sub
#End Region

#Region "Interface"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ò¼çÂß©Ú©ª©ì©ó¥¹¤Ë¿·µ¬µÂÄê¤Ë¶¯À©Åª¤Ë¥³¥Ô©ú©ª¤ò¹Ô¤¤¡¢»²¾È¶õ´Ö¤¬°Û¤Ê¤é¤Ê¤¤¥¯¥é©ó©¶©Þ©Ö©è¥¯©é¡¼©ó©Ê©×©¡¥ª©Ö¥·û§¦§ó§ª§Ö
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CUserInfo
        ' Each of the three parts comes from its own Copy. The flag, the counter-clear text and
        ' the display state are carried over as values, so the result starts with the same
        ' EditFlag as the source.
        Dim retInfo As New CUserInfo

        With retInfo
            .AuthUserSetting = Me.AuthUserSetting.Copy
            .AuthCounter = Me.AuthCounter.Copy
            .UserAuthData = Me.UserAuthData.Copy
            .EditFlag = Me.EditFlag
            .ExecuteCounterClear = Me.ExecuteCounterClear
            .IsDisplayValue = Me.IsDisplayValue
        End With

        Copy = retInfo
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ÎÆâÍÆ¤¬¾åÌ´½Ñ¤ÒÀµ¤«¤É¤¦¤«ÈÝ©Ä¤ó¤¯¤Õ
    ''' </summary>
    ''' <param name="objInfo">¾ÈÉÍ¤ò½Ô¤±³ª©´©ì©ó©Ö¥Ë©Á©ë©ª©î¸ì¤¬¤¥¤ë</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
        ' objInfo must not be Nothing, because the first member access through it would throw.
        ' Only the three parts and ExecuteCounterClear are compared, so two records that differ
        ' only in EditFlag or IsDisplayValue count as equal.
        With objInfo
            If Not Me.AuthUserSetting.Equals(.AuthUserSetting) Then Return False
            If Not Me.AuthCounter.Equals(.AuthCounter) Then Return False
            If Not Me.UserAuthData.Equals(.UserAuthData) Then Return False
            If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
            Return True
        End With
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ¥¤©ó©¹©ª©ì©ó¥¹¤Î¥Ç©¼©¿©ê»ýÖÝ¤ò©Ç©Õ©©ó©í©Ã©È¤ÇÞ¬§ó©û§é§ó
    ''' </summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub SetDefault()
        ' Resets the user setting and the counter to their defaults, together with the flag, the
        ' counter-clear text and the display state. UserAuthData keeps whatever authentication
        ' data it already held.
        myAuthUserSetting.SetDefault()              ' ¹Ù½ºÀ§¿ÕÀÇ ©·©£§Ù§ÕÁ°§äÀê
        myAuthCounter.SetDefault()                  ' ©¬§¦§ó©ä ¥Ó¡¼
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        myExecuteCounterClear = False
        myIsDisplay = True
    End Sub

    Public Function IsEntry() As Boolean
        ' A record counts as an entry when it is Registered or has a pending Modified, Appended or
        ' Deleted change. The two error flags do not count.
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified _
                , DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended _
                , DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted _
                , DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' ©í©×© ©î¥°§Ü©¢©Ö©è©æـ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Same flags as IsEntry except Registered, so this is True only while a change is pending.
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified _
                , DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended _
                , DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError _
                , DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsExist() As Boolean

        ' A record exists when it is an entry or is in either of the two error states. Or
        ' evaluates both calls, and both only read the flag.
        Return IsEntry() Or IsError()
    End Function

    Public Function IsDeleted() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Not serialized; it exposes ExecuteCounterClear as a Boolean. The getter converts the stored
    ''' text, which accepts text such as "True", "false" or a number and throws InvalidCastException
    ''' for other text. The setter stores the Boolean as "True" or "False".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            Return CType(myExecuteCounterClear, Boolean)
        End Get
        Set(ByVal value As Boolean)
            myExecuteCounterClear = value
        End Set
    End Property

    ''' <summary>
    ''' ©é©¤©Ö©é©í©ê»ýÖÝ´°îß
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsDisplayValue() As Boolean
        Get
            Return myIsDisplay
        End Get
        Set(ByVal value As Boolean)
            myIsDisplay = value
        End Set
    End Property
    Private myIsDisplay As Boolean = True

#End Region

#Region "Package"
    ''' <summary>
    ''' Column names for the main user record. There are 34 names, in exactly the order
    ''' GetPackageDataRecord writes its values.
    ''' </summary>
    Private Shared m_PackageDataName As StringCollection
    ''' <summary>
    ''' Runs once before the class's shared members are first used, so every header function finds
    ''' its list already filled. Each list's order is the column contract for its matching record
    ''' function.
    ''' </summary>
    Shared Sub New()
        ' ¥Ç©¼©¿
        m_PackageDataName = New StringCollection()
        m_PackageDataName.Add("AuthNo")
        m_PackageDataName.Add("UserType")
        m_PackageDataName.Add("Address")
        m_PackageDataName.Add("UserName")
        m_PackageDataName.Add("ChangePassFlg")
        m_PackageDataName.Add("Password")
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
        m_PackageDataName.Add("EnableScanToUsb")
        m_PackageDataName.Add("EnableAddressManualInput")
        m_PackageDataName.Add("IconID")
        m_PackageDataName.Add("EnablePrintColorJobLimit")

        ' ¥Ç©¼©¿
        m_AuthPackageDataName = New StringCollection()
        m_AuthPackageDataName.Add("UserNo")
        m_AuthPackageDataName.Add("DeviceAuthMethod")
        m_AuthPackageDataName.Add("CardType")
        m_AuthPackageDataName.Add("AuthDataSize")
        m_AuthPackageDataName.Add("AuthData")
        m_AuthPackageDataName.Add("BiometricAuthDeviceType")

        ' ¥Ç©¼©¿
        m_CounterPackageDataName = New StringCollection()
        m_CounterPackageDataName.Add("AuthNo")
        m_CounterPackageDataName.Add("UserType")
        m_CounterPackageDataName.Add("TotalPrintCount")
        m_CounterPackageDataName.Add("BwPrintCount")
        m_CounterPackageDataName.Add("ColorPrintCount")

        ' ¥Ç©¼©¿
        m_AuthPackageCardDataName_C = New StringCollection()
        m_AuthPackageCardDataName_C.Add("UserNo")
        m_AuthPackageCardDataName_C.Add("CardType")
        m_AuthPackageCardDataName_C.Add("AuthDataSize")
        m_AuthPackageCardDataName_C.Add("AuthData")
    End Sub
    Public Shared Function GetPackageHeader() As String
        ' Puts a tab after every name except the last, then appends the last name alone, so there
        ' is no trailing tab; the names A, B, C give "A<tab>B<tab>C". This relies on the list
        ' being non-empty, since an empty list would index -1.
        Dim rtnVal As New StringBuilder
        For Idx As Integer = 0 To m_PackageDataName.Count - 2
            rtnVal.Append(m_PackageDataName(Idx) & vbTab)
        Next
        rtnVal.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return rtnVal.ToString()
    End Function

    Private Shared m_AuthPackageDataName As StringCollection
    Public Shared Function GetAuthDataPackageHeader() As String
        ' Same tab join as GetPackageHeader, over the six authentication-data names.
        Dim rtnVal As New StringBuilder
        For Idx As Integer = 0 To m_AuthPackageDataName.Count - 2
            rtnVal.Append(m_AuthPackageDataName(Idx) & vbTab)
        Next
        rtnVal.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
        Return rtnVal.ToString()
    End Function

    Private Shared m_CounterPackageDataName As StringCollection
    Public Shared Function GetCounterPackageHeader() As String
        ' Same tab join as GetPackageHeader, over the five counter names.
        Dim rtnVal As New StringBuilder
        For Idx As Integer = 0 To m_CounterPackageDataName.Count - 2
            rtnVal.Append(m_CounterPackageDataName(Idx) & vbTab)
        Next
        rtnVal.Append(m_CounterPackageDataName(m_CounterPackageDataName.Count - 1))
        Return rtnVal.ToString()
    End Function

    ''' <summary>
    ''' Writes one tab-separated line whose 34 values follow m_PackageDataName in order, with no
    ''' trailing tab. Values are joined with &amp;, so a Nothing string becomes an empty field
    ''' instead of throwing.
    ''' </summary>
    Public Function GetPackageDataRecord() As String
        Dim rtnVal As New StringBuilder
        rtnVal.Append(Me.AuthUserSetting.AuthNo & vbTab)
        rtnVal.Append(Me.AuthUserSetting.UserType & vbTab)
        rtnVal.Append(Me.AuthUserSetting.Address & vbTab)
        rtnVal.Append(Me.AuthUserSetting.UserName & vbTab)
        ' The ChangePassFlg column is derived, not stored: it is "False" when Password is Nothing
        ' and "True" otherwise, which includes an empty password.
        If (Me.AuthUserSetting.Password Is Nothing) Then
            rtnVal.Append(Boolean.FalseString & vbTab)
        Else
            rtnVal.Append(Boolean.TrueString & vbTab)
        End If
        rtnVal.Append(Me.AuthUserSetting.Password & vbTab)
        rtnVal.Append(Me.AuthUserSetting.ServerName & vbTab)
        rtnVal.Append(Me.AuthUserSetting.TrackID & vbTab)
        rtnVal.Append(Me.AuthUserSetting.TrackName & vbTab)
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & vbTab)
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & vbTab)
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & vbTab)
        rtnVal.Append(Me.AuthUserSetting.BoxNumberLimit.IsLimitOn & vbTab)
        rtnVal.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & vbTab)
        rtnVal.Append(Me.AuthUserSetting.TotalPrint.LimitOn & vbTab)
        rtnVal.Append(Me.AuthUserSetting.TotalPrint.Limit & vbTab)
        rtnVal.Append(Me.AuthUserSetting.BwPrint.LimitOn & vbTab)
        rtnVal.Append(Me.AuthUserSetting.BwPrint.Print & vbTab)
        rtnVal.Append(Me.AuthUserSetting.BwPrint.Limit & vbTab)
        rtnVal.Append(Me.AuthUserSetting.ColorPrint.LimitOn & vbTab)
        rtnVal.Append(Me.AuthUserSetting.ColorPrint.Print & vbTab)
        rtnVal.Append(Me.AuthUserSetting.ColorPrint.Limit & vbTab)
        rtnVal.Append(Me.AuthUserSetting.ColorSend.Send & vbTab)
        rtnVal.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
        rtnVal.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)
        rtnVal.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)
        ' Joins the group numbers with colons; for example, groups 1, 3 and 7 give "1:3:7". The
        ' last number is appended after the loop so there is no trailing colon, and an empty list
        ' leaves the field empty.
        Dim sb As New StringBuilder
        Dim sbReferGroupListCount As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
        For sbIdx As Integer = 0 To sbReferGroupListCount - 2
            sb.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(sbIdx).ReferGroupNo & ":")
        Next
        If sbReferGroupListCount > 0 Then
            sb.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(sbReferGroupListCount - 1).ReferGroupNo)
        End If
        rtnVal.Append(sb.ToString())
        rtnVal.Append(vbTab)
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)
        rtnVal.Append(Me.AuthUserSetting.IconID & vbTab)
        ' The last column gets no tab, matching the last header name.
        rtnVal.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit)

        Return rtnVal.ToString()
    End Function

    ''' <summary>
    ''' Writes AuthNo and UserType, then the Total, Bw and FullColor counts, in the order of
    ''' m_CounterPackageDataName.
    ''' </summary>
    Public Function GetCounterPackageDataRecord() As String
        Dim rtnVal As New StringBuilder
        rtnVal.Append(Me.AuthUserSetting.AuthNo & vbTab)
        rtnVal.Append(Me.AuthUserSetting.UserType & vbTab)
        Dim TotalCount As String = ""
        Dim BwCount As String = ""
        Dim FullColorCount As String = ""
        ' Takes the count for each of the three counter types from TotalCounterList. A type
        ' missing from the list leaves its field empty, and a later entry of the same type
        ' overwrites an earlier one until all three have been found.
        For Idx As Integer = 0 To Me.AuthCounter.TotalCounterList.Count - 1
            If Me.AuthCounter.TotalCounterList(Idx).CounterType = "Total" Then
                TotalCount = Me.AuthCounter.TotalCounterList(Idx).Count
            End If
            If Me.AuthCounter.TotalCounterList(Idx).CounterType = "Bw" Then
                BwCount = Me.AuthCounter.TotalCounterList(Idx).Count
            End If
            If Me.AuthCounter.TotalCounterList(Idx).CounterType = "FullColor" Then
                FullColorCount = Me.AuthCounter.TotalCounterList(Idx).Count
            End If
            ' The scan stops once all three counts have non-empty text, so entries after that
            ' point are never read.
            If TotalCount.Length > 0 AndAlso BwCount.Length > 0 AndAlso FullColorCount.Length > 0 Then
                Exit For
            End If
        Next
        rtnVal.Append(TotalCount & vbTab)
        rtnVal.Append(BwCount & vbTab)
        rtnVal.Append(FullColorCount)

        Return rtnVal.ToString()
    End Function

    ''' <summary>
    ''' Card-data column names, filled in the shared constructor.
    ''' </summary>
    Private Shared m_AuthPackageCardDataName_C As StringCollection

    ''' <summary>
    ''' User Auth CardDataµ¬¤Î©Ø©Ã©À¤òÅ¸«ë©Ð©°©í©Õ©é©Ñ©º©ë¡£
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthCardDataPackageHeader_Citrine() As String
        ' Same tab join as GetPackageHeader, over the four card-data names.
        Dim rtnVal As New StringBuilder
        For Idx As Integer = 0 To m_AuthPackageCardDataName_C.Count - 2
            rtnVal.Append(m_AuthPackageCardDataName_C(Idx) & vbTab)
        Next
        rtnVal.Append(m_AuthPackageCardDataName_C(m_AuthPackageCardDataName_C.Count - 1))
        Return rtnVal.ToString()
    End Function

    ''' <summary>
    ''' Writes the six values named in m_AuthPackageDataName. AuthDataSize is half the character
    ''' count of AuthData, and 0 when AuthData is Nothing or empty. Convert.ToInt32 rounds halves to
    ''' even, so a length of 5 gives 2 and a length of 7 gives 4.
    ''' </summary>
    Public Function GetAuthDataPackageDataRecord() As String
        Dim rtnVal As New StringBuilder
        Dim AuthDataSize As Integer = 0
        If Me.UserAuthData.AuthData IsNot Nothing Then
            AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
        End If
        rtnVal.Append(Me.UserAuthData.AuthNo & vbTab)
        rtnVal.Append(Me.UserAuthData.DeviceAuthMethod & vbTab)
        rtnVal.Append(Me.UserAuthData.CardType & vbTab)
        rtnVal.Append(AuthDataSize & vbTab)
        ' AuthData is passed through CDataUtility.ConvertHexDataToMimeData before being written.
        ' The size column counts the text before that conversion.
        rtnVal.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData))
        rtnVal.Append(vbTab)
        rtnVal.Append(Me.UserAuthData.BiometricAuthDeviceType)
        Return rtnVal.ToString()
    End Function

    ''' <summary>
    ''' ©Ç©Ð©¤©¹©ü©ó©¿©°©¸§È§¤§Ô©Ä§«§Ä¤Å§Ä§«©Ø§Ã§À§ÎÊÆÃÍ§Ë§µ¤Î§äÀê¢£
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HasAuthData(ByVal deviceAuthType As AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
        ' Returns False when there is no authentication data, when no data type is requested, or
        ' when the data length does not fit the requested type. dataLen is half the character
        ' count, so a 752-character Biometric string gives 376 and passes. Types with no case
        ' below pass with any non-empty data.
        If Me.UserAuthData Is Nothing Then
            Return False
        End If

        If Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0 Then
            Return False
        End If

        If deviceAuthType = AuthDataTypeEnum.None Then
            Return False
        End If

        Dim dataLen As Integer = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)

        Select Case deviceAuthType
            Case AuthDataTypeEnum.Biometric
                ' A blank device type is filled from sBioType (as V5.0's CUserInfo does).
                If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                    ' This assignment changes the stored UserAuthData, so the device type stays
                    ' filled after the call. With the default empty sBioType, a blank type stays
                    ' blank and falls to the last branch.
                    Me.UserAuthData.BiometricAuthDeviceType = sBioType
                End If
                ' Au102 needs a length of 536, while Au101 and any other or blank device type need
                ' 376.
                If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                    If dataLen <> 376 Then
                        Return False
                    End If
                ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                    If dataLen <> 536 Then
                        Return False
                    End If
                Else
                    If dataLen <> 376 Then
                        Return False
                    End If
                End If
            ' Card types have fixed lengths: Felica needs 8, Mifare needs 4, Hid, HidIClass,
            ' MifarePid and LegicPid need 16, and Ssfc, FcfGeneral and FcfCampus need 272.
            Case AuthDataTypeEnum.Felica
                If dataLen <> 8 Then
                    Return False
                End If
            Case AuthDataTypeEnum.Mifare
                If dataLen <> 4 Then
                    Return False
                End If
            Case AuthDataTypeEnum.Hid
                If dataLen <> 16 Then
                    Return False
                End If
            Case AuthDataTypeEnum.HidIClass
                If dataLen <> 16 Then
                    Return False
                End If
            Case AuthDataTypeEnum.MifarePid
                If dataLen <> 16 Then
                    Return False
                End If
            Case AuthDataTypeEnum.LegicPid
                If dataLen <> 16 Then
                    Return False
                End If
            Case AuthDataTypeEnum.Ssfc
                If dataLen <> 272 Then
                    Return False
                End If
            Case AuthDataTypeEnum.FcfGeneral
                If dataLen <> 272 Then
                    Return False
                End If
            Case AuthDataTypeEnum.FcfCampus
                If dataLen <> 272 Then
                    Return False
                End If
            Case Else
                ' Nothing
        End Select

        ' Reached when every check for the requested type has passed.
        Return True

    End Function

    ''' <summary>
    ''' User Auth CardDataµ¬¤ÎÊ¸»úÎó¤òÅ¸«ë¤¹¤ë¡£
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAuthCardDataPackageDataRecord_Citrine() As String
        ' Writes the four card-data columns. Non-empty AuthData shorter than 32 characters is
        ' padded with 'f' up to 32 and stored back into UserAuthData. For example, "1234abcd"
        ' gains 24 'f' characters and gives an AuthDataSize of 16; text of 32 or more characters
        ' is left as is.
        Dim rtnVal As New StringBuilder
        Dim AuthDataSize As Integer = 0
        If Me.UserAuthData.AuthData IsNot Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
            ' 16byte(32¥­©ã§ë)¤¾¤Ã¤ê¤Ê¤¤œ¸§Ï f ¤ò¶çË]©«©ó§¹©³©ó
            Me.UserAuthData.AuthData = Me.UserAuthData.AuthData.PadRight(32, "f"c)
            AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
        End If
        ' The first column takes AuthNo from AuthUserSetting, not from UserAuthData, and sits
        ' under the header name UserNo.
        rtnVal.Append(Me.AuthUserSetting.AuthNo & vbTab)               'AuthNo
        rtnVal.Append(Me.UserAuthData.CardType & vbTab)                'CardType
        rtnVal.Append(AuthDataSize & vbTab)                            'AuthDataSize
        rtnVal.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData)) 'CardData

        Return rtnVal.ToString()
    End Function

#End Region

End Class

''' <summary>
''' An ordered list of CUserInfo records. Its Copy, Equals and flag queries ask each record in turn,
''' in the same way as CTrackInfoCollection.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.UserAuth")> _
Public Class CUserInfoCollection
    Inherits CollectionBase
    Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

    Default Public Property Item(ByVal index As Integer) As CUserInfo
        Get
            Return DirectCast(List(index), CUserInfo)
        End Get
        Set(ByVal value As CUserInfo)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CUserInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CUserInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CUserInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CUserInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ò¿·¤¿¤Ë¼õ¤±¼è¤ê¤¬¤Ç¤¤ë¤è¤¦¤ËÁÇÊÇ¤ò¥³¥Ô©ú©ª¤¹¤ë
    ''' </summary>
    ''' <returns>µ¬ÄêÃÍ¤ÎÊÖµÑ¸ÊÝ¤á¤ó¤¯¤Õ</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Function Copy() As CUserInfoCollection
        ' Builds a new collection holding each record's Copy result at the same index. Clone
        ' returns this result.
        Dim Copied As New CUserInfoCollection
        For Idx As Integer = 0 To Me.Count - 1
            Copied.Add(Me(Idx).Copy)
        Next
        Return Copied
    End Function

    '------------------------------------------------------------------------------
    '  ´Ø¿ô¡§Equals
    '  ´Ü¾å¡§ÆäÀÂ¤ÅÞ¤ÎÆâÍÆ¤Î°ìÃÍ¤òÈ½Äê¤¹¤ë
    ' ÊÖ¤êÃÍ ¡§True       - °ìÃÍ¤·¤Æ¤¤¤ë
    '        ¡§False      - °ìÃÍ¤·¤Æ¤¤¤Ê¤¤
    '------------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
        ' Equal only when both have the same count and each pair at the same index is equal by
        ' CUserInfo.Equals, which ignores EditFlag and IsDisplayValue. Order matters, and two
        ' empty collections compare equal.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For Idx As Integer = 0 To Me.Count - 1
            If Not objInfo(Idx).Equals(Me(Idx)) Then Return False
        Next
        Return True
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  ¥Ð¥ê©Ú©ª©ì©ó¥¹Æâ¤ÎÀßÄê¹àÌÜ¤Î½Å¢£
    ''' </summary>
    ''' <param name="AuthNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
        Get
            ' Returns the first record whose AuthNo text is numeric and converts to AuthNo, so
            ' "12" matches 12. Records with a non-numeric AuthNo are skipped, and Nothing means no
            ' record matched.
            For sIdx As Integer = 0 To Me.Count - 1
                If IsNumeric(Me(sIdx).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Me(sIdx).AuthUserSetting.AuthNo) = AuthNo Then
                    Return Me(sIdx)
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ÀßÄê§µ§ì§Æ§¤§ë¥ì¥³©ó©É§Îô¹ô»»§ò»æ¤á¤ë
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function GetEntryCount() As Integer
        Dim nCount As Integer = 0

        For Idx As Integer = 0 To Me.Count - 1
            ' Counts only Registered records. Records with pending changes are not counted here,
            ' even though IsEntry treats them as entries.
            If Me(Idx).EditFlag = CEnumDefine.EEditFlag.Registered Then
                nCount += 1
            End If
        Next

        Return nCount
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  ½ÐÎÏÃÍ¤ËÌäÅÚ¤ê¢£
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function IsError() As Boolean
        Dim bRet As Boolean = False

        ' Returns True at the first record in error. bRet is never changed, so an empty or
        ' error-free list gives False.
        For Idx As Integer = 0 To Me.Count - 1
            If Me(Idx).IsError Then
                Return True
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' ·Ü½¤ÉÙ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        Dim bRet As Boolean = False

        ' Returns True at the first record with a pending change. Otherwise the result is the
        ' unchanged False.
        For Idx As Integer = 0 To Me.Count - 1
            If Me(Idx).IsEdited Then
                Return True
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' ©«©ü©É¥¿¥°»ýÖÝ§Îî¹ô»»
    ''' </summary>
    ''' <param name="CardAuthID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
        ' Looks for a record, other than the one at listIdx, that is not Deleted and whose
        ' AuthData equals CardAuthID. It returns False as soon as one is found and True when none
        ' is, so True means the ID is not used by any other live record. Passing -1 as listIdx
        ' checks every record.
        For Idx As Integer = 0 To Me.Count - 1
            If Idx <> listIdx Then
                If Me(Idx).IsDeleted = False Then
                    If Me(Idx).UserAuthData.AuthData = CardAuthID Then
                        Return False
                    End If
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Ìµ»ëå«©¬©·©ç©ó¤Î Version ¾µÊó¤òÀßÄê·Ð©á©Ö©é©ó©æ¤¹§ë§³©Öî£
    ''' </summary>
    Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
        ' Same fixed key as CTrackInfoCollection.VersionKey.
        Return "DataObjectV515s"
    End Function

    ''' <summary>
    ''' ºÆ©í©ó©í©Ã©É£º¥³¥Ô©ú¢£
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Object Implements System.ICloneable.Clone  ' CopyAllList¤ÒÆÃ¤ËÊ¹Ïª©Ä©±§Ê§·
        ' This Implements clause for System.ICloneable.Clone is valid only because ICopyPastable
        ' derives from ICloneable. The result is the Copy collection.
        Return Me.Copy()
    End Function

    ''' <summary>
    ''' SerializableÂÐ±þ£ºÊ¸»úÎó¹½Ìó²½©Ç©Õ©©ó©í©Ã©È¡£
    ''' </summary>
    ''' <param name="info">[in] Ê¸»úÎó¹½Ìó²½¾ðÊó¤ÎÊÝ»ý</param>
    ''' <param name="context">[in] Ê¸»úÎó¹½Ìó²½¥³©ó©Æ¥­¥¹©È¤ÎÊÝ»ý</param>
    ''' <remarks></remarks>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) _
            Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Records only the type to serialize. No record values are added.
        info.SetType(GetType(CUserInfoCollection))
    End Sub

    ''' <summary>
    '''  ¥ê©¹©È¤ËÀßÄê§µ§ì§Æ§¤§ë¥¢©¤©Æ©à¿ô¤ò¼èÆÀ¤¹§ë§³©Ö
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
        Return Me.Count
    End Function

End Class

End Namespace
