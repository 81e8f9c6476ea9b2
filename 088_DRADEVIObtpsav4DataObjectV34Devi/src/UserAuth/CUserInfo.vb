' Represents one user entry of device user authentication, bundling the user's settings, usage
' counter and authentication data with an edit flag and two flags for the UI. The edit flag alone
' decides IsEntry, IsEdited, IsError, IsExist and IsDeleted, and the collection classes aggregate
' those answers. Copy and Equals delegate to each part's own Copy and Equals. For export, the
' shared constructor fills two ordered lists of column names; the header methods join those names
' with tabs, and GetPackageDataRecord and GetAuthDataPackageDataRecord each emit one tab-separated
' row whose columns must stay in that same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth
    ''' <summary>
    ''' 一般向けのType定義に合わせたクラス.
    ''' 本クラスはXMLSerializeには対応しない.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo

        ''' <summary>
        ''' 認証ユーザー設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAuthUserSetting As New CAuthUserSetting
        ''' <summary>
        ''' 認証ユーザー カウンター情報
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAuthCounter As New CAuthCounter
        ''' <summary>
        ''' ユーザ認証情報
        ''' </summary>
        ''' <remarks></remarks>
        Dim myUserAuthData As New CUserAuthData
        ''' <summary>
        ''' 更新フラグ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' カウンタークリア実行フラグ
        ''' </summary>
        ''' <remarks>Boolean型はSerializeできないため文字列型で保持するようにした.</remarks>
        Dim myExecuteCounterClear As String = False

        ''' <summary>
        ''' カウンタークリア実行フラグ用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsExecuteCounterClear() As Boolean
            Get
                ' The flag is stored as text. CBool reads "True" or "False", which are the forms
                ' the Boolean setter writes, and any text CBool cannot read raises an
                ' InvalidCastException.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", and
                ' ExecuteCounterClear then returns that text.
                myExecuteCounterClear = value
            End Set
        End Property

        ''' <summary>
        ''' Display state only: Copy copies it and SetDefault resets it, but Equals does not compare
        ''' it and neither package record writes it.
        ''' </summary>
        Dim myIsDisplay As Boolean = True

        ''' <summary>
        ''' 表示行かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#Region "取得、設定"
        ''' <summary>
        ''' 認証ユーザー設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthUserSetting() As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証ユーザー カウンター情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthCounter() As DataObjectV34.Device.UserAuth.Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As DataObjectV34.Device.UserAuth.Parameter.CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザ認証情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UserAuthData() As DataObjectV34.Device.UserAuth.Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal Value As DataObjectV34.Device.UserAuth.Parameter.CUserAuthData)
                myUserAuthData = Value
            End Set
        End Property

        ''' <summary>
        ''' EDIT_FLAGを取得する．
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 「カウンター情報クリア実行」プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear() As String
            Get
                ' Raw text form of IsExecuteCounterClear; both properties read and write the same
                ' field, so text set here must be readable by CBool for the Boolean property to
                ' work.
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 複製を作成する．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfo
            ' Each part gets a copy from its own Copy method, so the new user shares no part
            ' object with this one; the flags are copied as values.
            Dim objInfo As New CUserInfo
            With objInfo
                .AuthUserSetting = AuthUserSetting.Copy
                .AuthCounter = AuthCounter.Copy()
                .UserAuthData = UserAuthData.Copy
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                .IsDisplayValue = IsDisplayValue
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing, because the With block reads its members directly.
                ' Only the three parts and the counter-clear text are compared, so two users that
                ' differ only in EditFlag or IsDisplayValue compare equal.
                If Not Me.AuthUserSetting.Equals(.AuthUserSetting) Then Return False
                If Not Me.AuthCounter.Equals(.AuthCounter) Then Return False
                If Not Me.UserAuthData.Equals(.UserAuthData) Then Return False

                ' Compared as text, so the result depends on the exact stored string, such as
                ' "True".
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト値を設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Only the settings and the counter are reset through their own SetDefault;
            ' UserAuthData keeps its current content.
            With myAuthUserSetting
                .SetDefault()
            End With
            With myAuthCounter
                .SetDefault()
            End With
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' The Boolean False is stored in the String field as the text "False".
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' 書込み対象フラグのBooleanKeyを返す．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' True for every flag that marks an entry as present or to be written: Modified,
            ' Appended, Deleted and Registered. NotRegistered and the two error flags give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted, _
                     CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 無効フラグのBooleanKeyを返す．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Same set as IsEntry without Registered, so it is True only for pending changes; a
            ' Deleted entry counts as edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーKeyを返す．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 更新(無効)フラグ、エラーフラグ以外の値を保持しているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' True when the flag is in the IsEntry set or the IsError set, so only flags in
            ' neither set, such as NotRegistered, give False; Or evaluates both calls.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 削除フラグを示す．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Deleted entries also count for IsEntry and IsEdited; IsCardIdDuplicate in the
            ' collection uses this check to skip them.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Column names of the user package in output order. GetPackageDataRecord writes its values
        ''' in exactly this order, so adding or moving a column means changing both places.
        ''' </summary>
        Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' The shared constructor runs once before the class is first used, so both name lists are
        ''' filled before any header method reads them.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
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
            m_PackageDataName.Add("EnableScanToUsb")

            m_AuthPackageDataName = New System.Collections.Specialized.StringCollection
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
        End Sub

        ''' <summary>
        ''' パッケージデータのヘッダを取得する.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim header As New System.Text.StringBuilder
            ' Every name except the last gets a trailing tab and the last is appended bare, so the
            ' 31 names give 30 tabs and no tab at the end.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                header.Append(m_PackageDataName.Item(i) & ControlChars.Tab)
            Next
            header.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return header.ToString
        End Function

        ''' <summary>
        ''' Column names of the authentication data package; GetAuthDataPackageDataRecord writes its
        ''' five values in this same order.
        ''' </summary>
        Shared m_AuthPackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' 認証データパッケージのヘッダを取得する.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDataPackageHeader() As String
            Dim header As New System.Text.StringBuilder
            ' Same join as GetPackageHeader: the five names give four tabs.
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                header.Append(m_AuthPackageDataName.Item(i) & ControlChars.Tab)
            Next
            header.Append(m_AuthPackageDataName.Item(m_AuthPackageDataName.Count - 1))
            Return header.ToString
        End Function

        ''' <summary>
        ''' パッケージデータのレコードを取得する.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            Dim record As New System.Text.StringBuilder

            ' Values follow the order of m_PackageDataName with one tab after each, and each value
            ' becomes text through string concatenation.
            record.Append(Me.AuthUserSetting.AuthNo & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.UserType & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.Address & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.UserName & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.Password & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.ServerName & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.TrackID & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.TrackName & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.TotalPrint.LimitOn & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.TotalPrint.Limit & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.BwPrint.LimitOn & ControlChars.Tab)
            ' Fills the column named BwPrintPrint; ColorPrint.Print below fills ColorPrintPrint.
            record.Append(Me.AuthUserSetting.BwPrint.Print & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.BwPrint.Limit & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.ColorPrint.LimitOn & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.ColorPrint.Print & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.ColorPrint.Limit & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.ColorSend.Send & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & ControlChars.Tab)
            record.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & ControlChars.Tab)

            Dim number1 As System.Text.StringBuilder
            Dim number2 As System.Text.StringBuilder = New System.Text.StringBuilder
            ' The group list becomes two columns: all group numbers joined by colons, then all
            ' enable values joined by colons in the same order. For three groups numbered 1, 4 and
            ' 7, the first column is "1:4:7".
            Dim listCount As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For idx As Integer = 0 To listCount - 2
                number2.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(idx).ReferGroupNo & ":")
            Next
            ' The last entry is added without a colon. With an empty list both columns are empty
            ' text, but their tabs are still written, so the row keeps all 31 columns.
            If 0 < listCount Then
                number2.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(listCount - 1).ReferGroupNo)
            End If
            record.Append(number2.ToString)
            record.Append(ControlChars.Tab)

            number1 = New System.Text.StringBuilder
            For idx As Integer = 0 To listCount - 2
                number1.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(idx).Enable & ":")
            Next
            If 0 < listCount Then
                number1.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(listCount - 1).Enable)
            End If
            record.Append(number1.ToString)
            record.Append(ControlChars.Tab)

            ' Last column, with no tab after it, to match the header's last name EnableScanToUsb.
            record.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb)
            Return record.ToString
        End Function

        ''' <summary>
        ''' 認証データパッケージのレコードを取得する.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthDataPackageDataRecord() As String
            Dim record As New System.Text.StringBuilder

            ' The byte count is half the length of the AuthData text, so 16 characters give 8 and
            ' Nothing gives 0. Convert.ToInt32 rounds a half to the nearest even number, so 7
            ' characters give 4 and 5 give 2.
            Dim authdatasize As Integer = 0
            If Me.UserAuthData.AuthData IsNot Nothing Then
                authdatasize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            End If
            ' AuthNo here comes from UserAuthData, not from AuthUserSetting as in
            ' GetPackageDataRecord.
            record.Append(Me.UserAuthData.AuthNo & ControlChars.Tab)
            record.Append(Me.UserAuthData.DeviceAuthMethod & ControlChars.Tab)
            record.Append(Me.UserAuthData.CardType & ControlChars.Tab)
            record.Append(authdatasize & ControlChars.Tab)
            ' The last column is AuthData after conversion by
            ' CDataUtility.ConvertHexDataToMimeData, with no tab after it.
            record.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData))
            Return record.ToString
        End Function

        ''' <summary>
        ''' 指定した端末認証方式の認証データが設定されているかを返す.
        ''' </summary>
        ''' <param name="deviceAuthType">設定する認証機器タイプ</param>
        ''' <returns>指定した端末認証方式の認証データが設定されている時true</returns>
        ''' <remarks></remarks>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            ' Missing or empty auth data, or the None type, gives False before any size check.
            If Me.UserAuthData Is Nothing Then Return False
            If Me.UserAuthData.AuthData Is Nothing Then Return False
            If Me.UserAuthData.AuthData.Length = 0 Then Return False
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then Return False

            ' The byte count is half the text length, rounded by Convert.ToInt32 as in
            ' GetAuthDataPackageDataRecord.
            Dim existAuthDataSize As Integer = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            ' Each listed type needs an exact byte count: 376 for Biometric, 8 for Felica and 4
            ' for Mifare. For example, 16 characters give 8, which passes for Felica and fails for
            ' Mifare. Any other type value passes with any non-empty data.
            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If existAuthDataSize <> 376 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If existAuthDataSize <> 8 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If existAuthDataSize <> 4 Then Return False
            End Select
            Return True
        End Function

    End Class
End Namespace
