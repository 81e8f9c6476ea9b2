' Models one user-authentication entry and a list of such entries, and turns each entry into
' tab-separated text records. CUserInfo owns a settings object, a counter object and an
' authentication-data object, plus an edit-state flag that its Is* checks read; Copy and Equals
' walk the three children. The shared constructor fixes two column-name lists, and
' GetPackageDataRecord and GetAuthDataPackageDataRecord follow their order field for field so
' headers and records line up. HasAuthData checks the stored authentication data length against
' the device's method. CUserInfoCollection is a typed list that deep-copies, compares in order,
' looks entries up by AuthNo and summarises edit states.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.Serialization

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine

Namespace UserAuth
    <Xml.Serialization.XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo

#Region " Value "

        Private myAuthUserSetting As Parameter.CAuthUserSetting

        ''' <summary>
        ''' User Setting information
        ''' </summary>
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return Me.myAuthUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                Me.myAuthUserSetting = Value
            End Set
        End Property

        Private myAuthCounter As Parameter.CAuthCounter

        ''' <summary>
        ''' Count value
        ''' </summary>
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return Me.myAuthCounter
            End Get
            Set(ByVal Value As Parameter.CAuthCounter)
                Me.myAuthCounter = Value
            End Set
        End Property

        Private myUserAuthData As Parameter.CUserAuthData
        ''' <summary>
        ''' User Setting information
        ''' </summary>
        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return Me.myUserAuthData
            End Get
            Set(ByVal Value As Parameter.CUserAuthData)
                Me.myUserAuthData = Value
            End Set
        End Property

        ''' <summary>
        ''' The edit state is the only input to IsEntry, IsEdited, IsError, IsExist and IsDeleted,
        ''' and the collection's GetEntryCount and IsCardIdDuplicate also read it.
        ''' </summary>
        Private myEditFlag As EEditFlag
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as "True"/"False" text so that it serializes as a string; IsExecuteCounterClear
        ''' gives the Boolean view.
        ''' </summary>
        Private myExecuteCounterClear As String
        ' Counter Clear Flag 
        Public Property ExecuteCounterClear() As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                Me.myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, because IsDisplayValue carries XmlIgnore, but Copy carries it over and
        ''' SetDefault restores it to True.
        ''' </summary>
        Private myIsDisplay As Boolean = True
#End Region

#Region " Constructor "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' 各種インスタンス生成
            Me.myAuthUserSetting = New Parameter.CAuthUserSetting
            ' All three children are allocated here, so Copy, Equals and the record builders can
            ' dereference them without a Nothing check unless a caller assigns Nothing through a
            ' setter.
            Me.myAuthCounter = New Parameter.CAuthCounter
            Me.myUserAuthData = New Parameter.CUserAuthData
            Me.myEditFlag = EEditFlag.NotRegistered
            ' CStr(False) yields "False", which IsExecuteCounterClear can parse back.
            Me.myExecuteCounterClear = CStr(False)
        End Sub

#End Region

#Region " Copy "

        ''' <summary>
        ''' Data copy
        ''' </summary>
        ''' <returns>Copy of instance</returns>
        Public Function Copy() As CUserInfo
            ' 生成
            Dim objNew As New CUserInfo
            ' New already builds fresh children, but these are replaced by the Copy() results of
            ' this instance's children, which gives a deep copy. The edit flag, counter-clear text
            ' and display flag are copied by value.
            With objNew
                ' プロパティコピー
                .AuthUserSetting = Me.AuthUserSetting.Copy()
                .AuthCounter = Me.AuthCounter.Copy()

                .UserAuthData = Me.UserAuthData.Copy()

                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear

                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objNew
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Compare the equality of the value between instances
        ''' </summary>
        ''' <param name="objInfo">Instance to compare</param>
        ''' <returns>True:Equal</returns>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Only the three children and the counter-clear text decide equality. EditFlag and
            ' IsDisplayValue are not compared, so two entries that differ only in edit state count
            ' as equal. objInfo must not be Nothing.
            With objInfo
                If Not Me.AuthUserSetting.Equals(.AuthUserSetting) Then Return False
                If Not Me.AuthCounter.Equals(.AuthCounter) Then Return False

                If Not Me.UserAuthData.Equals(.UserAuthData) Then Return False

                ' This is a case-sensitive string comparison, so "False" and "false" count as
                ' different.
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
            End With
            Return True
        End Function

#End Region

#Region " Set Valid "

        ''' <summary>
        ''' Set valid
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the settings and counter children, the edit state, the counter-clear flag and
            ' the display flag. UserAuthData is left as it is.
            Me.myAuthUserSetting.SetDefault()
            Me.myAuthCounter.SetDefault()
            Me.myEditFlag = EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub

#End Region

#Region " Entry check "

        Public Function IsEntry() As Boolean
            ' Registered counts as an entry here, while IsEdited leaves it out. Error states and
            ' NotRegistered return False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, _
                EEditFlag.Deleted, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

#Region " Edited check "

        Public Function IsEdited() As Boolean
            ' Registered rows are treated as unchanged, so only Modified, Appended and Deleted
            ' count as edits.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

#Region " Error check "

        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

#Region " Exist "

        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which is harmless here because each one only reads
            ' myEditFlag. An entry exists when it is in any entry state or any error state.
            Return IsEntry() Or IsError()
        End Function

#End Region

#Region " Equal to 'Delete' "

        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

#Region " Counter Clear Flag "

        ''' <summary>
        ''' Whether the count value clear
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CType from String to Boolean accepts "True"/"False" in any case and numeric
                ' text, and throws InvalidCastException for other text such as an empty string.
                Return CType(Me.myExecuteCounterClear, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' CType from Boolean to String writes "True" or "False".
                Me.myExecuteCounterClear = CType(Value, String)
            End Set
        End Property
#End Region

#Region " Is Display Value "
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property
#End Region

#Region " CopyData "

        ''' <summary>
        ''' Property names collection for packaging
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        Private Shared m_AuthPackageDataName As StringCollection

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Shared Sub New()
            ' Runs once, before the first use of any shared member. The 56 names must stay in the
            ' same order as the fields that GetPackageDataRecord appends; adding a column means
            ' changing both places.
            m_PackageDataName = New StringCollection()

            m_PackageDataName.Add("AuthNo")
            m_PackageDataName.Add("UserType")
            m_PackageDataName.Add("Address")
            m_PackageDataName.Add("UserName")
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
            m_PackageDataName.Add("ReferGroupEnableList")
            m_PackageDataName.Add("EnableScanToUsb") '  Add Gcl User Authentication              ' 2014/07/29
            m_PackageDataName.Add("EnableAddressManualInput") '  Add Gcl User Authentication        ' 2014/07/29
            m_PackageDataName.Add("IconID") ' ADD FOR ONE TOUCH SETTING   
            m_PackageDataName.Add("EnablePrintColorJobLimit") ' Add for Index 394/395 orPrint Job Limit Setting [Color Setting]
            m_PackageDataName.Add("EnableWebBrowser") ' Add for Index 477
            m_PackageDataName.Add("EnableAuthDevice") ' Add for Index 410  2014/10/27
            m_PackageDataName.Add("EnableMobilePrint") '   Add Mobile Print
            m_PackageDataName.Add("EnableUsbRead") ' Index472
            m_PackageDataName.Add("AccountStop") ' Added for Index121
            m_PackageDataName.Add("CreateConditionAuto") ' 2015/12/08 Image Authentication
            m_PackageDataName.Add("ChangePassFlg") ' 2016/01/27 check Change Password Flag
            m_PackageDataName.Add("EnablePrint2") ' 2016/02/04 Restrict Fuction 2
            m_PackageDataName.Add("EnablePrintSend2") '  2016/02/04 Restrict Fuction 2
            m_PackageDataName.Add("EnableScan2") '  2016/02/04 Restrict Fuction 2
            m_PackageDataName.Add("EnableCopy2") '  2016/02/04 Restrict Fuction 2
            m_PackageDataName.Add("EnableFaxSend2") '  2016/02/04 Restrict Fuction 2
            m_PackageDataName.Add("CopyCustomPatternEnable") ' 2016/02/22 Custom Pattern
            m_PackageDataName.Add("CopyCustomPatternCustomPattern") ' 2016/02/22 Custom Pattern
            m_PackageDataName.Add("ScanCustomPatternEnable") ' 2016/03/02 Custom Pattern
            m_PackageDataName.Add("ScanCustomPatternCustomPattern") ' 2016/03/02 Custom Pattern
            m_PackageDataName.Add("SynchronizedTrack") '2016/01/27 check Synchronized Track Flag
            m_PackageDataName.Add("BoxOperation") '2016/01/27 check Box Operation Flag
            m_PackageDataName.Add("EnableFileUpload") '2016/01/27 check File Upload Flag
            m_PackageDataName.Add("EnableFileDownload") '2016/01/27 check File Download Flag
            m_PackageDataName.Add("EmpowermentAuthorityAdmin")
            m_PackageDataName.Add("EmpowermentAuthorityBoxAdmin")

            ' These seven names line up with the seven fields of GetAuthDataPackageDataRecord. For
            ' example, the UserNo column receives UserAuthData.AuthNo.
            m_AuthPackageDataName = New StringCollection()
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")   ' 2016/05/26 Add Biometric Information for CSV
            m_AuthPackageDataName.Add("AuthDataArea")

        End Sub

        ''' <summary>
        ''' Get Column Header
        ''' </summary>
        ''' <returns>Column Header</returns>
        Public Shared Function GetPackageHeader() As String
            Dim sHeader As New StringBuilder()
            Dim i As Integer
            ' Appends every name but the last with a trailing tab, then appends the last name on
            ' its own, so the header has no trailing tab. This relies on the list having at least
            ' one name, which the shared constructor guarantees.
            For i = 0 To m_PackageDataName.Count - 2
                sHeader.Append(m_PackageDataName.Item(i) + ControlChars.Tab)
            Next i
            sHeader.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return sHeader.ToString()
        End Function

        ''' <summary>
        ''' Get Column Header
        ''' </summary>
        ''' <returns>Column Header</returns>
        Public Shared Function GetAuthDataPackageHeader() As String
            Dim sHeader As New StringBuilder()
            Dim i As Integer
            ' Builds the header the same way as GetPackageHeader, over the seven authentication
            ' column names.
            For i = 0 To m_AuthPackageDataName.Count - 2
                sHeader.Append(m_AuthPackageDataName.Item(i) + ControlChars.Tab)
            Next i
            sHeader.Append(m_AuthPackageDataName.Item(m_AuthPackageDataName.Count - 1))
            Return sHeader.ToString()
        End Function

        ''' <summary>
        ''' Get Data record
        ''' </summary>
        ''' <returns>Data record</returns>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Each Append produces one column, in header order, ending with a tab, except for the
            ' final column. A few columns carry derived values: the IsAppend argument fills the
            ' "CreateConditionAuto" column, and a password-present flag fills "ChangePassFlg".
            Dim sData As New StringBuilder
            sData.Append(Me.AuthUserSetting.AuthNo + ControlChars.Tab)

            sData.Append(Me.AuthUserSetting.UserType + ControlChars.Tab)

            sData.Append(Me.AuthUserSetting.Address + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.UserName + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.Password + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.ServerName + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.TrackID + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.TrackName + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableScan + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableBox + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.BoxNumberLimit.Limit + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.TotalPrint.LimitOn + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.TotalPrint.Limit + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.BwPrint.LimitOn + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.BwPrint.Print + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.BwPrint.Limit + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.ColorPrint.LimitOn + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.ColorPrint.Print + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.ColorPrint.Limit + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.ColorSend.Send + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + ControlChars.Tab)

            Dim sNoGrp As System.Text.StringBuilder
            ' The reference-group list gives two columns: all group numbers joined by ":", then
            ' all enable values joined by ":". For example, three groups 1, 3 and 5 give "1:3:5".
            ' An empty list gives two empty columns.
            Dim cnt As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            Dim i, j As Integer

            Dim sGrpNo As New StringBuilder
            ' Items up to the second-last get a ":" suffix and the last is appended alone. For cnt
            ' = 1 this loop runs zero times.
            For i = 0 To cnt - 2
                sGrpNo.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo + ":")
            Next i
            If cnt > 0 Then
                sGrpNo.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(cnt - 1).ReferGroupNo)
            End If
            sData.Append(sGrpNo.ToString)
            sData.Append(ControlChars.Tab)

            sNoGrp = New System.Text.StringBuilder
            ' Uses the same join over the same list as the group numbers, so the nth enable value
            ' lines up with the nth group number.
            For j = 0 To cnt - 2
                sNoGrp.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(j).Enable + ":")
            Next j
            If cnt > 0 Then
                sNoGrp.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(cnt - 1).Enable)
            End If
            sData.Append(sNoGrp.ToString)
            sData.Append(ControlChars.Tab)

            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb + ControlChars.Tab)                ' 2014/07/30
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput + ControlChars.Tab)       ' 2014/07/30
            sData.Append(Me.AuthUserSetting.IconID + ControlChars.Tab)                                       ' ADD FOR ONE TOUCH SETTING
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser + ControlChars.Tab)               ' ADD for Index 477
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice + ControlChars.Tab)               ' ADD for Index 410 2014/10/27
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint + ControlChars.Tab)              ' 2015/04/09 Add Moble Print function menu
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead + ControlChars.Tab)                 ' Index472
            sData.Append(Me.AuthUserSetting.AccountStop + ControlChars.Tab)
            ' Boolean.ToString writes "True" or "False"; with the default argument the column is
            ' "False".
            sData.Append(IsAppend.ToString + ControlChars.Tab)   ' Add 2016/01/27 check add Flag
            ' 2016/02/25 check change password Flag
            If Me.AuthUserSetting.Password Is Nothing Then
                sData.Append(Boolean.FalseString)
            Else
                sData.Append(Boolean.TrueString)
            End If
            sData.Append(ControlChars.Tab)

            sData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.CopyCustomPattern.Enable + ControlChars.Tab) ' Add 2016/02/22 Custom Pattern
            ' When the pattern is disabled, only a tab is written, so the pattern column stays in
            ' place but is empty.
            If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
                sData.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern + ControlChars.Tab) ' Add 2016/02/22 Custom Pattern
            Else
                sData.Append(ControlChars.Tab) ' Add 2016/02/22 Custom Pattern
            End If
            sData.Append(Me.AuthUserSetting.ScanCustomPattern.Enable + ControlChars.Tab) ' Add 2016/02/22 Custom Pattern
            If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
                sData.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern + ControlChars.Tab) ' Add 2016/02/22 Custom Pattern
            Else
                sData.Append(ControlChars.Tab) ' Add 2016/02/22 Custom Pattern
            End If
            ' An empty value, or one that IsSynchronizedTrack reports as off, is written as "Off";
            ' otherwise the stored text is written unchanged.
            If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Not Me.AuthUserSetting.IsSynchronizedTrack Then
                sData.Append("Off" + ControlChars.Tab)
            Else
                sData.Append(Me.AuthUserSetting.SynchronizedTrack + ControlChars.Tab)
            End If
            ' Only an empty value or exactly "Public" is written as "Public". Any other text, such
            ' as "Private", is written as "Delete".
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public" Then
                sData.Append("Public" + ControlChars.Tab)
            Else
                sData.Append("Delete" + ControlChars.Tab)
            End If
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload + ControlChars.Tab)
            sData.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin + ControlChars.Tab)
            ' The last column has no trailing tab, which matches GetPackageHeader.
            sData.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)
            Return sData.ToString
        End Function

        ''' <summary>
        ''' Get Auth Data record
        ''' </summary>
        ''' <returns>Auth Data record</returns>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            Dim AuthDataSize As Integer
            Dim sData As New StringBuilder

            AuthDataSize = 0
            ' "SecondArea" reads AuthData2, while "FirstArea" and any other area, including
            ' Nothing, read AuthData. For "ExtraCardType_117" the size is the raw string length;
            ' otherwise the data is treated as hex text and the size is half the length. For
            ' example, 16 hex characters give 8. Convert.ToInt32 rounds halves to even, so 5
            ' characters give 2. CardType must not be Nothing, because Equals is called on it.
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData2.Length)
                Else
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    AuthDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            End If
            ' The first column is UserAuthData.AuthNo, which fills the "UserNo" header column. The
            ' device method comes from the caller, not from stored data.
            sData.Append(Me.UserAuthData.AuthNo + ControlChars.Tab)
            sData.Append(sDeviceAuthMethod + ControlChars.Tab)
            sData.Append(Me.UserAuthData.CardType + ControlChars.Tab)
            ' support card 117
            sData.Append(CStr(AuthDataSize) + ControlChars.Tab)
            ' Uses the same area and card-type selection as the size calculation, so the encoded
            ' data always comes from the field that was measured. Hex text goes through
            ' ConvertHexDataToMimeData, and card type 117 data goes through ConvertDataToMimeData.
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sData.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) + ControlChars.Tab)
                Else
                    sData.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + ControlChars.Tab)
                End If
            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sData.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData2) + ControlChars.Tab)
                Else
                    sData.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData2) + ControlChars.Tab)
                End If
            Else
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sData.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) + ControlChars.Tab)
                Else
                    sData.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + ControlChars.Tab)
                End If
            End If

            ' The last two columns end without a trailing tab, matching GetAuthDataPackageHeader.
            sData.Append(Me.UserAuthData.BiometricAuthDeviceType)
            sData.Append(ControlChars.Tab)
            sData.Append(Me.UserAuthData.AuthDataArea)

            Return sData.ToString
        End Function

        ''' <summary>
        ''' Check data length of authentication data between device and .csv file
        ''' </summary>
        ''' <param name="deviceAuthType">Machine authentication method</param>
        ''' <returns>True: match</returns>
        Public Function HasAuthData(ByVal deviceAuthType As DataObjectV66s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean

            'No auth data to check
            If Me.UserAuthData Is Nothing Then
                Return False
            End If

            'No auth data
            If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) Then
                ' Returns False only when both AuthData and AuthData2 are Nothing or empty; one
                ' non-empty area is enough to continue.
                If (Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0) Then
                    Return False
                End If
            End If

            'No auth type to check
            If deviceAuthType = AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                ' AuthDataTypeEnum.None has no length rule, so it always reports no data.
                Return False
            End If
            Dim CheckLen As Integer = 0
            Dim intLen As Integer = 0
            ' AuthData is measured when it has content, otherwise AuthData2, and the length is
            ' halved as hex text. Convert.ToInt32 rounds halves to even, so a length of 1 gives 0
            ' and a length of 3 gives 2. Unlike the record builder, this check ignores
            ' AuthDataArea and CardType.
            If Not Me.UserAuthData.AuthData Is Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
                CheckLen = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            Else
                CheckLen = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
            End If

            intLen = CheckLen

            ' Each listed type requires one exact byte count, except Multiple, which accepts any
            ' nonzero count. Types not listed here fall through to True.
            Select Case deviceAuthType

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' Add Biometric information export 2016/05/25
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        ' This writes into UserAuthData, so a Nothing or empty device type takes
                        ' sBioType for good, and later exports see it.
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType 'Add for case no input another one
                    End If
                    ' "Au101" requires 376 and "Au102" requires 536. Any other value, including an
                    ' empty sBioType, uses the 376 rule.
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If intLen <> 376 Then
                            Return False
                        End If
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        ' Add Biometric information export 2016/05/25
                        If intLen <> 536 Then
                            Return False
                        End If
                    Else
                        If intLen <> 376 Then
                            Return False
                        End If
                    End If
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If intLen <> 8 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If intLen <> 4 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If intLen <> 16 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If intLen <> 16 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If intLen <> 16 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If intLen <> 16 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If intLen <> 272 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If intLen <> 272 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If intLen <> 272 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    ' Only a count of 0 fails. For example, a 1-character AuthData rounds to 0 and
                    ' returns False.
                    If intLen = 0 Then
                        Return False
                    End If

                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If intLen <> 16 Then
                        Return False
                    End If
            End Select

            Return True
        End Function


#End Region

    End Class

    ''' <summary>
    ''' Collection of userinfo class
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV66s.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

#Region " Constructor "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' Nothing
        End Sub

#End Region

#Region " Functions "

        ''' <summary>
        ''' Get indexer
        ''' </summary>
        ''' <param name="index">Access index</param>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' CType throws InvalidCastException if something other than a CUserInfo was stored
                ' through the untyped List.
                Return CType(Me.List.Item(index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add new
        ''' </summary>
        ''' <param name="Value">Instance of userinfo</param>
        ''' <returns>Adding index</returns>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the zero-based index at which the entry was added.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Get indexer
        ''' </summary>
        ''' <param name="value">Instance of userinfo</param>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' IndexOf, Contains and Remove go through the List's Equals(Object), which CUserInfo
            ' does not override, so they match by reference and not by value.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert object
        ''' </summary>
        ''' <param name="index">Inserting position</param>
        ''' <param name="value">Instance of userinfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        '''  Delete instance
        ''' </summary>
        ''' <param name="value">Instance of userinfo</param>
        Public Sub Remove(ByVal value As CUserInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Check the containing instance
        ''' </summary>
        ''' <param name="value">Instance of userinfo</param>
        ''' <returns>True:exist</returns>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Data copy
        ''' </summary>
        ''' <returns>Copy of instance</returns>
        Public Function Copy() As CUserInfoCollection
            ' 生成
            Dim Obj As New CUserInfoCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each entry is deep-copied through CUserInfo.Copy, so the new collection shares
                ' no entries with this one.
                Obj.Add(Me.Item(i).Copy())
            Next i
            Return Obj

        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Compare the equality of the value between instances
        ''' </summary>
        ''' <param name="objInfo">Instance to compare</param>
        ''' <returns>True:Equal</returns>
        Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Nothing or a different count is unequal. Otherwise entries are compared by position,
            ' so the same entries in a different order are unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Uses CUserInfo.Equals, which ignores EditFlag and IsDisplayValue.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next i
            Return True
        End Function

#End Region

#Region " GetItem by AuthNo "

        ''' <summary>
        ''' Authentication No. to Get object
        ''' </summary>
        ''' <param name="AuthNo">Authentication No.</param>
        ''' <returns>UserInfo object with specified Authentication No.</returns>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    ' Scans in order and returns the first entry whose AuthNo parses to the
                    ' requested number. Entries with non-numeric AuthNo are skipped, and Nothing
                    ' is returned when nothing matches.
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me.Item(i)
                    End If
                Next i
                Return Nothing
            End Get
        End Property

#End Region

#Region " Count "

        ''' <summary>
        ''' Count the number of 'Registered'
        ''' </summary>
        ''' <returns>Married quantity</returns>
        Public Function GetEntryCount() As Integer
            Dim iCount As Integer = 0
            Dim i As Integer
            For i = 0 To MyBase.Count - 1
                ' Counts only the Registered state, which is narrower than IsEntry; Modified and
                ' Appended rows are not counted.
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    iCount += 1
                End If
            Next i
            Return iCount
        End Function

#End Region

#Region " Error paragraph check "

        ''' <summary>
        ''' Error line does exist or not
        ''' </summary>
        ''' <returns>True:Available Error line</returns>
        Public Function IsError() As Boolean
            Dim i As Int32
            For i = 0 To MyBase.Count - 1
                ' Stops at the first entry in an error state.
                If Me.Item(i).IsError() Then
                    Return True
                End If
            Next i
            Return False
        End Function

#End Region

#Region " Edited line check "

        ''' <summary>
        ''' Edited line does exist or not
        ''' </summary>
        ''' <returns>True:There is Edited line</returns>
        Public Function IsEdited() As Boolean
            Dim i As Int32
            For i = 0 To MyBase.Count - 1
                ' Stops at the first Modified, Appended or Deleted entry.
                If Me.Item(i).IsEdited() Then
                    Return True
                End If
            Next i
            Return False
        End Function

        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            Dim i As Int32
            For i = 0 To MyBase.Count - 1
                ' Skips the row at listIdx and deleted rows, and returns False as soon as another
                ' row has the same AuthData; True means no other active row uses CardAuthID. VB
                ' string "=" treats Nothing like an empty string, so an empty CardAuthID matches
                ' rows with no data.
                If i <> listIdx AndAlso Not Me.Item(i).IsDeleted() AndAlso Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

#Region " ICopyPastable "

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Returns a fixed key string.
            Return "DataObjectV66s"
        End Function

        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' Clone is a deep copy, through Copy.
            Return Me.Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Records only the type; no member values are added to info.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Reports the number of entries, the same value as Count.
            Return Me.Count
        End Function

#End Region

    End Class


End Namespace
