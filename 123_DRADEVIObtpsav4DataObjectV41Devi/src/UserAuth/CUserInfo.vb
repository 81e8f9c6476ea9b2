' Holds one user's authentication record for a device: user setting, counter and
' authentication-data parameter objects, plus an edit flag that records the entry's state in an
' edit session. The flag drives IsEntry, IsEdited, IsError, IsExist and IsDeleted, while Copy and
' Equals pass through to each parameter object's own Copy and Equals. The shared constructor fills
' two column-name lists once for the type. GetPackageHeader and GetAuthDataPackageHeader turn
' those lists into tab-separated header lines, and GetPackageDataRecord and
' GetAuthDataPackageDataRecord write matching data lines from one instance. HasAuthData checks
' that the stored authentication data has the size required for a given device data type.
Imports System.Diagnostics.CodeAnalysis
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace UserAuth
    ''' <summary>
    ''' Written under the XML type name UserInfo; the serializer writes only public read-write
    ''' properties without XmlIgnore, so the display state is not carried through XML.
    ''' </summary>
    <System.Xml.Serialization.XmlType("UserInfo")> _
    Public Class CUserInfo
        Private myAuthUserSetting As Parameter.CAuthUserSetting
        Private myAuthCounter As Parameter.CAuthCounter
        Private myUserAuthData As Parameter.CUserAuthData
        ''' <summary>
        ''' State of this entry in an edit session, starting as NotRegistered; every Is predicate
        ''' below reads only this field.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Boolean held as text so it serializes as a string; IsExecuteCounterClear converts it in
        ''' both directions.
        ''' </summary>
        Private myExecuteCounterClear As String

        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property

        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As Parameter.CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property

        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal Value As Parameter.CUserAuthData)
                myUserAuthData = Value
            End Set
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>
        ''' Every parameter object starts as a new instance, which Copy, Equals and the record
        ''' builders depend on because they dereference them without checking for Nothing.
        ''' </summary>
        Public Sub New()
            myIsDisplay = True
            myAuthUserSetting = New Parameter.CAuthUserSetting
            myAuthCounter = New Parameter.CAuthCounter
            myUserAuthData = New Parameter.CUserAuthData
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' CStr(False) stores the text "False", which CBool in IsExecuteCounterClear reads back
            ' as False.
            myExecuteCounterClear = CStr(False)

        End Sub


        <SuppressMessage("Microsoft.Performance", "CA1811")> _
        Public Function Copy() As CUserInfo
            Dim cpy As New CUserInfo
            With cpy
                .AuthUserSetting = AuthUserSetting.Copy()
                .AuthCounter = AuthCounter.Copy()
                .UserAuthData = UserAuthData.Copy()
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                .IsDisplayValue = IsDisplayValue
            End With
            Return cpy
        End Function

        <SuppressMessage("Microsoft.Performance", "CA1811")> _
        Public Function [Equals](ByVal objInfo As CUserInfo) As Boolean
            With objInfo
                If Not AuthUserSetting.Equals(.AuthUserSetting) Then
                    Return False
                End If
                If Not AuthCounter.Equals(.AuthCounter) Then
                    Return False
                End If
                If Not UserAuthData.Equals(.UserAuthData) Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive here, so "true" and "True" count as
                ' different.
                If Not ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' Returns the entry to the constructor's state, except that UserAuthData is left unchanged
        ''' and the setting and counter objects are reset in place rather than replaced.
        ''' </summary>
        Public Sub SetDefault()
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' True for Registered and for the three pending-edit flags; NotRegistered, the error flags
        ''' and any other value give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Same as IsEntry without Registered: True only while an Appended, Modified or Deleted
        ''' change is pending.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Or evaluates both predicates; True for registered, edited or error-flagged entries, so
        ''' NotRegistered and any flag named in neither list give False.
        ''' </summary>
        Public Function IsExist() As Boolean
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
        ''' Hidden from XML so the flag is serialized only once, as the ExecuteCounterClear text.
        ''' CBool accepts "True" or "False" in any case, or numeric text; other text raises
        ''' InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Hidden from XML and backed by a field with no serialized property, so a deserialized
        ''' entry keeps the constructor's True. Copy carries this value across explicitly.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property

        Private myIsDisplay As Boolean

        ''' <summary>
        ''' Column names of the user record, in the exact order GetPackageDataRecord writes its
        ''' fields; a new column must go at the matching position in both places.
        ''' </summary>
        Private Shared m_PackageDataName As Specialized.StringCollection
        ''' <summary>
        ''' Column names of the authentication record, matching the five fields of
        ''' GetAuthDataPackageDataRecord by position.
        ''' </summary>
        Private Shared m_AuthPackageDataName As Specialized.StringCollection

        ''' <summary>
        ''' A shared constructor runs once, before the type is first used, so both lists are filled
        ''' before any header method reads them.
        ''' </summary>
        Shared Sub New()

            m_PackageDataName = New Specialized.StringCollection
            m_PackageDataName.Add("AuthNo")
            m_PackageDataName.Add("UserType")
            m_PackageDataName.Add("Address")
            m_PackageDataName.Add("UserName")
            m_PackageDataName.Add("Password")

            m_PackageDataName.Add("ServerName")

            m_PackageDataName.Add("TrackID")
            m_PackageDataName.Add("TrackName")

            'Function Set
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

            '''''' FunctionSet.ReferLicence
            m_PackageDataName.Add("EnableReferLevel")
            m_PackageDataName.Add("ReferLevel")
            m_PackageDataName.Add("EnableReferGroup")
            ' Each of these two columns holds a whole colon-joined list in one field.
            m_PackageDataName.Add("ReferGroupNoList")
            m_PackageDataName.Add("ReferGroupEnableList")

            m_PackageDataName.Add("EnableScanToUsb")


            m_AuthPackageDataName = New Specialized.StringCollection
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")


        End Sub


        ''' <summary>
        ''' The loop stops at Count - 2, so the last name is appended alone and the line has no
        ''' trailing tab. With the 31 names here, it writes 30 name-and-tab pieces followed by
        ''' EnableScanToUsb.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim buff As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim i As Integer
            For i = 0 To m_PackageDataName.Count - 2
                buff.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            buff.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return buff.ToString()
        End Function

        ''' <summary>
        ''' Same joining as GetPackageHeader, applied to the five authentication column names.
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String
            Dim buff As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim i As Integer
            For i = 0 To m_AuthPackageDataName.Count - 2
                buff.Append(m_AuthPackageDataName.Item(i) & vbTab)
            Next
            buff.Append(m_AuthPackageDataName.Item(m_AuthPackageDataName.Count - 1))
            Return buff.ToString()
        End Function

        ''' <summary>
        ''' Writes one tab-separated line whose 31 fields follow m_PackageDataName position by
        ''' position. The &amp; operator turns each value into text and a Nothing string into an
        ''' empty field.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim buff As System.Text.StringBuilder = New System.Text.StringBuilder

            buff.Append(Me.AuthUserSetting.AuthNo & vbTab)
            buff.Append(Me.AuthUserSetting.UserType & vbTab)
            buff.Append(Me.AuthUserSetting.Address & vbTab)
            buff.Append(Me.AuthUserSetting.UserName & vbTab)
            buff.Append(Me.AuthUserSetting.Password & vbTab)
            buff.Append(Me.AuthUserSetting.ServerName & vbTab)
            buff.Append(Me.AuthUserSetting.TrackID & vbTab)
            buff.Append(Me.AuthUserSetting.TrackName & vbTab)

            'Function Set
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & vbTab)
            buff.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)
            buff.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & vbTab)

            buff.Append(Me.AuthUserSetting.TotalPrint.LimitOn & vbTab)
            buff.Append(Me.AuthUserSetting.TotalPrint.Limit & vbTab)
            buff.Append(Me.AuthUserSetting.BwPrint.LimitOn & vbTab)
            buff.Append(Me.AuthUserSetting.BwPrint.Print & vbTab)
            buff.Append(Me.AuthUserSetting.BwPrint.Limit & vbTab)
            buff.Append(Me.AuthUserSetting.ColorPrint.LimitOn & vbTab)
            buff.Append(Me.AuthUserSetting.ColorPrint.Print & vbTab)
            buff.Append(Me.AuthUserSetting.ColorPrint.Limit & vbTab)
            buff.Append(Me.AuthUserSetting.ColorSend.Send & vbTab)
            'FunctionSet.ReferLicence
            buff.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
            buff.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)
            buff.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)

            ' Reference groups become two columns: the group numbers joined by colons, then their
            ' enable values joined the same way and in the same order, so the n-th parts of both
            ' columns describe the same group. Groups numbered 1, 2 and 5 give "1:2:5". An empty
            ' list gives an empty field, because the loop does not run and the count > 0 guard
            ' skips the last item.
            Dim buff_grp As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim count As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            Dim i As Integer
            For i = 0 To count - 2
                buff_grp.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next
            If count > 0 Then buff_grp.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(count - 1).ReferGroupNo)
            buff.Append(buff_grp.ToString())
            buff.Append(vbTab)

            ' A fresh builder keeps the enable column apart, and reusing count gives both columns
            ' the same number of parts.
            buff_grp = New System.Text.StringBuilder
            For i = 0 To count - 2
                buff_grp.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next
            If count > 0 Then buff_grp.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(count - 1).Enable)
            buff.Append(buff_grp.ToString())
            buff.Append(vbTab)

            ' The last field takes no tab, which keeps the column count equal to the header's.
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb)
            Return buff.ToString()
        End Function

        ''' <summary>
        ''' Writes number, method, card type, size and the AuthData passed through
        ''' CDataUtility.ConvertHexDataToMimeData, matching m_AuthPackageDataName by position.
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord() As String
            Dim buff As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim authDataSize As Integer = 0
            ' The size is half the character length of AuthData, or 0 when AuthData is Nothing; 16
            ' characters give 8. Convert.ToInt32 rounds halfway Doubles to even, so 9 characters
            ' give 4 and 11 give 6.
            If Not Me.UserAuthData.AuthData Is Nothing Then authDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            buff.Append(Me.UserAuthData.AuthNo & vbTab)
            buff.Append(Me.UserAuthData.DeviceAuthMethod & vbTab)
            buff.Append(Me.UserAuthData.CardType & vbTab)
            buff.Append(authDataSize & vbTab)
            buff.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData))
            Return buff.ToString()
        End Function

        ''' <summary>
        ''' Returns False when there is no data, the data is empty or the type is None. Otherwise
        ''' the size, computed as in GetAuthDataPackageDataRecord, must equal the value fixed for
        ''' the given type. Types not named in the Select Case get no size check and return True
        ''' once data exists.
        ''' </summary>
        Public Function HasAuthData(ByVal deviceAuthType As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            If Me.UserAuthData Is Nothing Then Return False
            If Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0 Then Return False

            If deviceAuthType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then Return False

            ' Example: 32 characters of AuthData give 16, which passes the Hid, HidIClass,
            ' MifarePid and LegicPid checks and fails every other listed type.
            Dim authDataSize As Integer = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)

            Select Case deviceAuthType
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                    ' For biometric data, the required size depends on BiometricAuthDeviceType:
                    ' 376 for Au101 and 536 for Au102.
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If authDataSize <> 376 Then Return False
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If authDataSize <> 536 Then Return False
                    Else
                        '未設定の場合は短い方
                        If authDataSize <> 376 Then Return False
                    End If
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If authDataSize <> 8 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If authDataSize <> 4 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If authDataSize <> 16 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If authDataSize <> 16 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If authDataSize <> 16 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If authDataSize <> 16 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If authDataSize <> 272 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If authDataSize <> 272 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If authDataSize <> 272 Then Return False
            End Select
            Return True
        End Function


    End Class
End Namespace
