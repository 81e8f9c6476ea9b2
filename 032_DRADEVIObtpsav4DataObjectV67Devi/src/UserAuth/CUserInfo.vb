' Holds one user's authentication record (user settings, counters and card or biometric auth data)
' with its edit state, plus a typed list of such records. CUserInfo fills its child objects at
' construction, deep-copies and compares itself through each child's own Copy and Equals, and
' classifies itself by EditFlag through IsEntry, IsEdited, IsError, IsExist and IsDeleted. For
' export it writes tab-separated rows whose column order must match the shared header lists built
' in the shared constructor: one row format for user settings and one for auth data.
' CUserInfoCollection wraps CollectionBase with typed access, deep copy, order-sensitive
' comparison, AuthNo lookup and flag-based queries, and serves ICopyPastable through those
' members.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v2
Imports System.Xml.Serialization


Namespace UserAuth

    ''' <summary>
    ''' Serialized under the XML type name UserInfo. Only public read-write properties without
    ''' XmlIgnore reach the XML, so EditFlag and ExecuteCounterClear are written but
    ''' IsExecuteCounterClear and IsDisplayValue are not.
    ''' </summary>
    <XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo


#Region "Private Property"
        ''' <summary>
        ''' The three child objects are created in the constructor and replaced only through the
        ''' property setters. Copy, Equals and GetPackageDataRecord call into them directly, so they
        ''' are expected to be non-Nothing.
        ''' </summary>
        Private myAuthUserSetting As Parameter.CAuthUserSetting            'AuthUserSetting (AuthUserSetting.xsd) 
        Private myAuthCounter As Parameter.CAuthCounter                    'Counter (Counter.xsd) 
        Private myUserAuthData As Parameter.CUserAuthData                    'AuthData (AuthData.xsd)

        ''' <summary>
        ''' Edit state read by IsEntry, IsEdited, IsError and IsDeleted and by the collection's
        ''' queries; it starts as NotRegistered.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag
        ''' <summary>
        ''' Counter-clear flag kept as text so it serializes as a string. The constructor and
        ''' SetDefault assign the Boolean False, which is stored as the text False, and
        ''' IsExecuteCounterClear converts to and from Boolean.
        ''' </summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Copied by Copy and reset to True by SetDefault, but not serialized and not compared by
        ''' Equals, because its only public access, IsDisplayValue, is XmlIgnore.
        ''' </summary>
        Private myIsDisplay As Boolean = True  '20121207 Appli Countermeasures
#End Region

#Region "Public Property"
        ''' <summary>
        ''' AuthUserSetting.xsd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>History JE.01.01.03.006so</remarks>
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal value As Parameter.CAuthUserSetting)
                myAuthUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Counter.xsd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>History JE.01.01.03.006so</remarks>
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal value As Parameter.CAuthCounter)
                myAuthCounter = value
            End Set
        End Property

        ''' <summary>
        ''' AuthData.xsd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>History JE.01.01.03.006so</remarks>
        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal value As Parameter.CUserAuthData)
                myUserAuthData = value
            End Set
        End Property

        ''' <summary>
        ''' notes:editflag added
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>v2.1</remarks>
        Public Property EditFlag() As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' 'when it is cleared, true will be set.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>v2.1</remarks>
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
        ''' Every child object starts empty and the edit flag starts as NotRegistered, so a new
        ''' instance answers False to IsEntry, IsEdited, IsError and IsExist. XmlSerializer needs
        ''' this parameterless constructor, and values missing from the XML keep these defaults.
        ''' </summary>
        Public Sub New()
            myAuthUserSetting = New Parameter.CAuthUserSetting()
            myAuthCounter = New Parameter.CAuthCounter()
            myUserAuthData = New Parameter.CUserAuthData()

            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
        End Sub
#End Region

#Region "Public Method"
        ''' <summary>
        ''' create a clone
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfo
            ' Builds a deep copy: each child object is duplicated through its own Copy, while the
            ' edit flag, the counter-clear text and the display flag are assigned directly.
            Dim objInfo As New CUserInfo()
            With objInfo
                .AuthUserSetting = Me.AuthUserSetting.Copy()
                .AuthCounter = Me.AuthCounter.Copy()
                .UserAuthData = Me.UserAuthData.Copy()

                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear

                '20121207 Appli Countermeasures start
                .IsDisplayValue = Me.IsDisplayValue
                '20121207 Appli Countermeasures end

            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' function comparing each property
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            With objInfo
                ' Compares the three child objects with their own Equals and the counter-clear
                ' text with ordinal string equality. EditFlag and IsDisplayValue are not compared,
                ' so two users that differ only in edit state count as equal.
                If Me.AuthUserSetting.Equals(.AuthUserSetting) = False _
                OrElse Me.AuthCounter.Equals(.AuthCounter) = False _
                OrElse Me.UserAuthData.Equals(.UserAuthData) = False _
                OrElse Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False _
                Then
                    Return False
                End If

                Return True
            End With
        End Function

        ''' <summary>
        ''' Clear setting values
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets settings and counter in place and restores the flags to their constructor
            ' values. UserAuthData is not reset here, so card or biometric data survives a
            ' SetDefault.
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()

            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' True for Modified, Appended, Deleted or Registered. NotRegistered, OnError,
        ''' OnErrorDuplicate and any other flag give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' isEdited
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>v2.0</remarks>
        Public Function IsEdited() As Boolean
            ' Same set as IsEntry without Registered, so an unchanged Registered item gives False
            ' and only Modified, Appended and Deleted count.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' IsError
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>v2.1</remarks>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only flags reported as errors.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' IsExist: 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>v2.1</remarks>
        Public Function IsExist() As Boolean
            ' True when the flag falls in either IsEntry's set or IsError's set, so NotRegistered
            ' gives False.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' IsDeleted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>v2.0.1.0</remarks>
        Public Function IsDeleted() As Boolean
            ' Only Deleted gives True; IsCardIdDuplicate uses this to skip removed entries.
            With myEditFlag
                Select Case myEditFlag
                    Case CEnumDefine.EEditFlag.Deleted
                        Return True
                End Select
            End With
            Return False
        End Function
#End Region

#Region "Private Property"
        ''' <summary>
        ''' Convert from stored data. boolean value of myExecuteCounterClear
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>v2.1</remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' The getter converts the stored text to Boolean, and text that is not a Boolean
                ' form raises InvalidCastException. The setter stores the Boolean as the text True
                ' or False, so the XML carries only the string property ExecuteCounterClear.
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As Boolean)
                myExecuteCounterClear = Value
            End Set
        End Property

        '20121207 Appli Countermeasures start
        ''' <summary>
        ''' display property for UserAuth
        ''' </summary>
        ''' <value></value>
        ''' <returns>Boolean value</returns>
        ''' <remarks>v2.1</remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property
        '20121207 Appli Countermeasures end

#End Region

#Region "staic"

        '***** Insert Users CSV file preparation start *****
        ''' <summary>
        ''' GetPackageHeader
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>V2.1</remarks>
        Public Shared Function GetPackageHeader() As String
            ' Joins the header names with a tab after every name but the last. The shared
            ' constructor fills the list before any shared member is used, so Count is never zero
            ' here and Item(Count - 1) exists.
            Dim sb As New System.Text.StringBuilder
            ' For CSV file header
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            sb.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>string (name of header of CSV file of User Auth Data)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDataPackageHeader() As String
            ' Same joining as GetPackageHeader over the seven auth-data names, which line up with
            ' the fields of GetAuthDataPackageDataRecord.
            Dim sb As New System.Text.StringBuilder
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                sb.Append(m_AuthPackageDataName.Item(i) & vbTab)
            Next
            sb.Append(m_AuthPackageDataName.Item(m_AuthPackageDataName.Count - 1))
            Return sb.ToString
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>string (Data record of CSV file of User Auth Data)</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Writes one row whose fields line up by position with the 56 names in
            ' m_PackageDataName, so adding, removing or reordering an Append here needs the same
            ' change in the shared constructor. Every field but the last is followed by a tab,
            ' giving 55 tabs.
            Dim sb As New System.Text.StringBuilder
            Dim index As Integer
            sb.Append(Me.AuthUserSetting.AuthNo & vbTab)
            sb.Append(Me.AuthUserSetting.UserType & vbTab)
            sb.Append(Me.AuthUserSetting.Address & vbTab)
            sb.Append(Me.AuthUserSetting.UserName & vbTab)
            sb.Append(Me.AuthUserSetting.Password & vbTab)
            '<----20121021 User type added
            sb.Append(Me.AuthUserSetting.ServerName & vbTab)
            '----->20121021 User type added

            '<----20130309 Track ID Countermeasure Start
            sb.Append(Me.AuthUserSetting.TrackID & vbTab)
            '----->20130309 Track ID Countermeasure End
            sb.Append(Me.AuthUserSetting.TrackName & vbTab)

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & vbTab)

            sb.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)
            sb.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & vbTab)

            sb.Append(Me.AuthUserSetting.TotalPrint.LimitOn & vbTab)
            sb.Append(Me.AuthUserSetting.TotalPrint.Limit & vbTab)

            sb.Append(Me.AuthUserSetting.BwPrint.LimitOn & vbTab)
            sb.Append(Me.AuthUserSetting.BwPrint.Print & vbTab)
            sb.Append(Me.AuthUserSetting.BwPrint.Limit & vbTab)

            sb.Append(Me.AuthUserSetting.ColorPrint.LimitOn & vbTab)
            sb.Append(Me.AuthUserSetting.ColorPrint.Print & vbTab)
            sb.Append(Me.AuthUserSetting.ColorPrint.Limit & vbTab)

            sb.Append(Me.AuthUserSetting.ColorSend.Send & vbTab)

            sb.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
            sb.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)

            sb.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)

            ' Refer group numbers are packed into one field, separated by colons with none after
            ' the last. For groups 3 and 5 this gives 3:5, and an empty list leaves the field
            ' empty but still followed by its tab.
            Dim strReferGroupNoList As New System.Text.StringBuilder
            Dim count As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For index = 0 To count - 2
                strReferGroupNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(index).ReferGroupNo & ":")
            Next
            If count > 0 Then
                strReferGroupNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(count - 1).ReferGroupNo)
            End If
            sb.Append(strReferGroupNoList.ToString)
            sb.Append(vbTab)

            ' Enable values use the same count and order, so the n-th entry here pairs with the
            ' n-th group number, for example True:False for the two groups above.
            Dim strReferGroupEnbaleList As New System.Text.StringBuilder
            For index = 0 To count - 2
                strReferGroupEnbaleList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(index).Enable & ":")
            Next
            If count > 0 Then
                strReferGroupEnbaleList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(count - 1).Enable)
            End If
            sb.Append(strReferGroupEnbaleList.ToString)

            sb.Append(vbTab)


            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)          '<---20130508 added

            '***** JP.001 SerialNumber:SHBNMC1011001413 Start *****
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)
            '***** JP.001 SerialNumber:SHBNMC1011001413 End *****

            sb.Append(Me.AuthUserSetting.IconID & vbTab)

            '2013/08/19 Add for EnablePrintColorJobLimit - Start
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & vbTab)
            '2013/08/19 Add for EnablePrintColorJobLimit - End

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser & vbTab)     '<---20130818 added
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice & vbTab)     '<---20130818 added
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint & vbTab)       '<---20130818 added
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead & vbTab)       '<---20130818 added

            '2013/04/11 Add in Concurrent Count - Start
            sb.Append(Me.AuthUserSetting.AccountStop & vbTab)
            '2013/04/11 Add in Concurrent Count - End

            sb.Append(IsAppend.ToString() & vbTab)

            '<----20121015 User Registration: "Change password at next login" true or false
            If Me.AuthUserSetting.Password Is Nothing Then
                ' The CreateConditionAuto column was written just above from IsAppend, which
                ' defaults to False. For ChangePassFlg, the value is False only when Password is
                ' Nothing and True for any other value.
                sb.Append(Boolean.FalseString)
            Else
                sb.Append(Boolean.TrueString)
            End If
            sb.Append(vbTab)
            '----->20121015 User Registration: "Change password at next login"


            ' Add 2014/12/22 for Li/D3311 [NewStyle] BEGIN --------------------------
            ' 2016/01/20 Upd Start (1/2)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 & vbTab)

            sb.Append(Me.AuthUserSetting.CopyCustomPattern.Enable & vbTab)
            ' When the copy pattern is disabled, an empty field is written in place of the pattern
            ' so the column count stays fixed; the scan pattern below follows the same rule.
            If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
                sb.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(vbTab)
            End If

            sb.Append(Me.AuthUserSetting.ScanCustomPattern.Enable & vbTab)
            If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
                sb.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(vbTab)
            End If

            ' Writes Off when the synchronized track is empty or switched off, otherwise the
            ' stored track text itself.
            If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Me.AuthUserSetting.IsSynchronizedTrack = False Then
                sb.Append("Off" & vbTab)
            Else
                sb.Append(Me.AuthUserSetting.SynchronizedTrack & vbTab)
            End If

            ' Empty or Public gives Public; any other text, not only a literal Delete, is written
            ' as Delete.
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public" Then
                sb.Append("Public" & vbTab)
            Else
                sb.Append("Delete" & vbTab)
            End If

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload & vbTab)
            ' 2016/01/20 Upd End (1/2)

            sb.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin & vbTab)
            ' The last field has no trailing tab, so the row ends without a separator.
            sb.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)
            ' Add 2014/12/22 for Li/D3311 [NewStyle] END   --------------------------

            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Package the AUth data to string
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>v2.1.4.3: added 2nd area for multiple</remarks>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            ' Builds one auth-data row in the column order of m_AuthPackageDataName. AuthDataArea
            ' picks the source: SecondArea reads AuthData2, while FirstArea and any other value
            ' read AuthData. For card type ExtraCardType_117 the data is treated as plain text and
            ' the size is its character count. For every other type it is hex text and the size is
            ' half the length, so 16 hex characters give 8.
            Dim sb As New System.Text.StringBuilder
            Dim AuthDataSize As Integer
            AuthDataSize = 0
            If ("FirstArea".Equals(Me.UserAuthData.AuthDataArea)) Then
                If (Me.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    ' Convert.ToInt32 rounds the halved length to the nearest even integer, so a
                    ' 7-character hex string gives 4 and a 5-character one gives 2.
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            ElseIf ("SecondArea".Equals(Me.UserAuthData.AuthDataArea)) Then
                If (Me.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData2.Length)
                Else
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If (Me.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            End If
            ' sDeviceAuthMethod comes from the caller rather than from UserAuthData and is written
            ' unchanged.
            sb.Append(Me.UserAuthData.AuthNo & vbTab)
            sb.Append(sDeviceAuthMethod & vbTab)
            sb.Append(Me.UserAuthData.CardType & vbTab)
            sb.Append(AuthDataSize & vbTab)
            ' Uses the same area and card-type choice as the size calculation, so size and data
            ' come from the same string. Plain text goes through ConvertDataToMimeData and hex
            ' text through ConvertHexDataToMimeData.
            If ("FirstArea".Equals(Me.UserAuthData.AuthDataArea)) Then
                If (Me.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    sb.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                Else
                    sb.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                End If
            ElseIf ("SecondArea".Equals(Me.UserAuthData.AuthDataArea)) Then
                If (Me.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    sb.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData2) & vbTab)
                Else
                    sb.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData2) & vbTab)
                End If
            Else
                If (Me.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    sb.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                Else
                    sb.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                End If
            End If
            ' BiometricAuthDeviceType and AuthDataArea close the row, the area without a trailing
            ' tab, for seven fields in all.
            sb.Append(Me.UserAuthData.BiometricAuthDeviceType)        'Au102 Insert Users CSV file preparation 2018/06/27
            sb.Append(vbTab)
            sb.Append(Me.UserAuthData.AuthDataArea)
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Decides whether the stored auth data fits the device's auth type. It returns False when
        ''' UserAuthData is missing, when both data areas are empty, or for type None; otherwise the
        ''' data's byte length is checked against the size the type requires. A type not listed in
        ''' the Select passes once data exists. For Biometric it may write sBioType into
        ''' UserAuthData, so the call can change the object.
        ''' </summary>
        Public Function HasAuthData(ByVal deviceAuthType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum _
                                    , Optional ByVal sBioType As String = "") As Boolean


            If Me.UserAuthData Is Nothing Then
                Return False
            End If
            ' Data counts as present when either AuthData or AuthData2 is non-empty; only when
            ' both are Nothing or empty is False returned.
            If Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0 Then
                If Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0 Then
                    Return False
                End If
            End If
            If deviceAuthType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If

            '***** INS START 残件対応 *****
            Dim iDataLength As Integer
            iDataLength = 0

            ' The byte length comes from AuthData when it holds text, otherwise from AuthData2,
            ' halving the hex length (32 hex characters give 16). The check above guarantees
            ' AuthData2 is non-empty whenever this falls back to it.
            If Not (Me.UserAuthData.AuthData Is Nothing) Then
                If (Me.UserAuthData.AuthData.Length > 0) Then
                    iDataLength = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)  '16進数で扱っているため
                Else
                    iDataLength = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)  '16進数で扱っているため
                End If
            Else
                iDataLength = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)  '16進数で扱っているため
            End If
            '***** INS END 残件対応 *****
            Select Case deviceAuthType

                ' Each case returns False when the byte length differs from its fixed size:
                ' Biometric 376 or 536 by device type, Felica 8, Mifare 4, Hid, HidIClass,
                ' MifarePid, LegicPid and Android 16, and Ssfc, FcfGeneral and FcfCampus 272.
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' An empty device type is filled from sBioType before the length check, and
                    ' this change stays on UserAuthData after the call.
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    '***** MOD START 残件対応 *****
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If (iDataLength <> 376) Then
                            Return False
                        End If
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If (iDataLength <> 536) Then
                            Return False
                        End If
                    Else
                        If (iDataLength <> 376) Then
                            Return False
                        End If
                    End If
                    '***** MOD END 残件対応 *****
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica

                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 8) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****

                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare

                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 4) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****

                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid

                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 16) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 16) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 16) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 16) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****

                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 272) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****

                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 272) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****

                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    '***** MOD START 残件対応 *****
                    If (iDataLength <> 272) Then
                        Return False
                    End If
                    '***** MOD END 残件対応 *****

                '2013.12.17 2.7.4.8 Start
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    '***** MOD START 残件対応 *****
                    If (iDataLength = 0) Then
                        ' Multiple accepts any non-zero length. Since data exists by this point,
                        ' zero arises only from a one-character hex string, whose half (0.5)
                        ' rounds to 0.
                        Return False
                    End If
                    '***** MOD END 残件対応 *****
                    '2013.12.17 2.7.4.8 End
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If (iDataLength <> 16) Then
                        Return False
                    End If
            End Select

            ' Reached when the length fits or the type has no size rule.
            Return True
        End Function
#Region "m_PackageDataName"

        ''' <summary>
        ''' Column names for GetPackageHeader; their order must match the field order written by
        ''' GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As New Collections.Specialized.StringCollection()
        ''' <summary>
        ''' Column names for the auth-data header, matching the seven fields of
        ''' GetAuthDataPackageDataRecord.
        ''' </summary>
        Private Shared m_AuthPackageDataName As New Collections.Specialized.StringCollection()

        ''' <summary>
        ''' The shared constructor runs once, before the first use of any shared member or instance,
        ''' so both header lists are complete before either header is built.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("AuthNo")
            m_PackageDataName.Add("UserType")
            m_PackageDataName.Add("Address")
            m_PackageDataName.Add("UserName")
            m_PackageDataName.Add("Password")
            '<----20121021 User type added
            m_PackageDataName.Add("ServerName")
            '----->20121021 User type added

            '<----20130309 Track ID Countermeasure Start
            m_PackageDataName.Add("TrackID")
            '----->20130309 Track ID Countermeasure End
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

            m_PackageDataName.Add("EnableScanToUsb")        '<---20130508 added

            '***** JP.001 SerialNumber:SHBNMC1011001413 Start *****
            m_PackageDataName.Add("EnableAddressManualInput")
            '***** JP.001 SerialNumber:SHBNMC1011001413 End *****

            m_PackageDataName.Add("IconID")

            '2013/08/19 Add for EnablePrintColorJobLimit - Start
            m_PackageDataName.Add("EnablePrintColorJobLimit")
            '2013/08/19 Add for EnablePrintColorJobLimit - End

            m_PackageDataName.Add("EnableWebBrowser")   '<---20130818 added
            m_PackageDataName.Add("EnableAuthDevice")   '<---20130818 added
            m_PackageDataName.Add("EnableMobilePrint")  '<---20130818 added
            m_PackageDataName.Add("EnableUsbRead")  '<---20130818 added

            m_PackageDataName.Add("AccountStop")

            ' Header for the IsAppend value that GetPackageDataRecord writes at this position.
            m_PackageDataName.Add("CreateConditionAuto")

            '<----20121015 User Registration: "Change password at next login"
            m_PackageDataName.Add("ChangePassFlg")
            '----->20121015 User Registration: "Change password at next login"


            ' Add 2014/12/22 for Li/D3311 [NewStyle] BEGIN --------------------------
            ' 2016/01/20 Upd Start (2/2)
            m_PackageDataName.Add("EnablePrint2")
            m_PackageDataName.Add("EnablePrintSend2")
            m_PackageDataName.Add("EnableScan2")
            m_PackageDataName.Add("EnableCopy2")
            m_PackageDataName.Add("EnableFaxSend2")

            m_PackageDataName.Add("CopyCustomPatternEnable")
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")
            m_PackageDataName.Add("ScanCustomPatternEnable")
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")

            m_PackageDataName.Add("SynchronizedTrack")
            m_PackageDataName.Add("BoxOperation")

            m_PackageDataName.Add("EnableFileUpload")
            m_PackageDataName.Add("EnableFileDownload")

            m_PackageDataName.Add("EmpowermentAuthorityAdmin")
            m_PackageDataName.Add("EmpowermentAuthorityBoxAdmin")
            ' 2016/01/20 Upd End (2/2)
            ' Add 2014/12/22 for Li/D3311 [NewStyle] END   --------------------------


            '***** Insert Users CSV file preparation start *****
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")

        End Sub

#End Region
#End Region

    End Class

    ''' <summary>
    ''' Typed list of CUserInfo. Its members forward to CollectionBase's inner List, and its queries
    ''' walk that list from front to back.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV67.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements DataObject.ICopyPastable


#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Public Method"
        ''' <summary>
        ''' The indexer of List.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' Casts back to CUserInfo; an index outside 0 to Count - 1 raises
                ' ArgumentOutOfRangeException from the inner list.
                Return CType(List.Item(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the index at which the item was stored, which equals the Count before the
            ' add.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' Lookup goes through Object.Equals, which the typed Equals overload does not
            ' override, so only the same instance is found; Remove and Contains below behave the
            ' same way.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert to CollectionBase
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove method of CollectionBase
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Create new object and return the value of every property
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            ' Deep copy: each element is duplicated with CUserInfo.Copy in the same order, so
            ' edits to the copy's elements do not reach the original's.
            Dim objInfo As New CUserInfoCollection()
            For intIndex As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(intIndex).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' function comparing each property
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Order-sensitive: lists holding the same users in a different order are unequal.
            ' Elements are compared with CUserInfo.Equals, which ignores edit flags.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For intIndex As Integer = 0 To Me.Count - 1
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Define the AuthNo property matching the specified AuthNo
        ''' </summary>
        ''' <param name="AuthNo">AuthNo value to search for the index</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' Linear search that returns the first element whose AuthNo text is numeric and
                ' converts to the requested number, so the text 007 matches 7. Non-numeric AuthNo
                ' values are skipped, and Nothing is returned when no element matches.
                For intIndex As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me.Item(intIndex).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Me.Item(intIndex).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me.Item(intIndex)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' GetEntryCount
        ''' </summary>
        ''' <returns>Number of Entries</returns>
        ''' <remarks>v2.1</remarks>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered entries, unlike IsEntry, which also accepts Modified,
            ' Appended and Deleted.
            Dim EntryCount As Integer = 0
            For idx As Integer = 0 To Me.Count - 1
                If Me.Item(idx).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    EntryCount += 1
                End If
            Next
            Return EntryCount
        End Function

        '20140511 Add for Li/D3227 No10 BEGIN ----------------------------------------
        ''' <summary>
        ''' Return if Error exist in the list
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>addded</remarks>
        Public Function IsError() As Boolean
            ' True as soon as any element reports OnError or OnErrorDuplicate; an empty list gives
            ' False.
            For intIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intIndex).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function
        '20140511 Add for Li/D3227 No10 END   ----------------------------------------

        ''' <summary>
        ''' Check if some entity in the list object is edited clone
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Addded v2.0</remarks>
        Public Function IsEdited() As Boolean
            ' True as soon as one element is Modified, Appended or Deleted; an empty list gives
            ' False.
            For intIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intIndex).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' IsCardIdDuplicate
        ''' </summary>
        ''' <param name="listIdx"></param>
        ''' <param name="CardAuthID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' Scans every element except the one at listIdx, ignores deleted ones, and compares
            ' CardAuthID with AuthData only, not AuthData2. It returns False at the first match
            ' and True when no other live entry holds the same data, including for an empty list.
            For idx As Integer = 0 To Me.Count - 1
                If idx <> listIdx Then
                    If Me.Item(idx).IsDeleted() = False AndAlso Me.Item(idx).UserAuthData.AuthData = CardAuthID Then
                        Return False
                    End If
                End If
            Next
            Return True
        End Function

#End Region

#Region "ICopyPastable"

        Public Function VersionKey() As String Implements DataObject.ICopyPastable.VersionKey
            ' Returns the fixed key DataObjectV67 for ICopyPastable.
            Return "DataObjectV67"
        End Function

        Public Function Clone() As Object Implements DataObject.ICopyPastable.Clone
            ' Returns a deep copy made by Copy, typed as Object for the interface.
            Return Copy()
        End Function

#End Region

#Region "ISerializable"

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DataObject.ICopyPastable.GetObjectData
            ' Records only the serialization type; no element data is added to info.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

#End Region

        Public Function DataCount() As Integer Implements DataObject.ICopyPastable.DataCount
            ' Reports the element count for ICopyPastable.
            Return Count
        End Function

    End Class

End Namespace
