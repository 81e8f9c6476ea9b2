' Holds one program key entry of a device address book: a key number, a name, two on/off settings
' stored as text, five nested configuration objects, an edit-state flag and reference-licence
' data, serialized to XML under the type name ProgramKey. The Boolean views of the text settings
' are marked XmlIgnore, so only the raw strings reach XML. Copy, Equals and SetDefault walk the
' same fields and hand the nested objects to their own Copy, Equals and SetDefault methods. For
' tab-separated package export, the shared constructor fills a fixed list of column names that
' GetPackageHeader joins, and GetPackageDataRecord resolves a parallel list of property paths in
' the same order, so the two lists must stay index-aligned. A separate S/MIME header and record
' describe certificate data held in the send configuration.
Option Explicit On
Option Strict On

Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace Address

    ''' <summary>アドレス情報</summary>
    <System.Xml.Serialization.XmlType( _
        TypeName:="ProgramKey")> _
    Public Class CProgramKey

#Region "Fields"
        ''' <summary>
        ''' Key number kept as text; DispKeyNo zero-pads it only when it is numeric, and SetDefault
        ''' clears it only when asked to initialize.
        ''' </summary>
        Private myKeyNo As String
        ''' <summary>
        ''' Display name; SetDefault resets it to an empty string in both modes.
        ''' </summary>
        Private myName As String
        ''' <summary>
        ''' Reference authority text, normally REFERAUTHORITY_ON or REFERAUTHORITY_OFF; the
        ''' constructor sets "On" and SetDefault never touches it.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Scan-setting switch stored as Boolean text ("False" after SetDefault, "True" or "False"
        ''' after the Boolean setter) so it serializes as a plain string; IsEnableScanSetting
        ''' converts it back.
        ''' </summary>
        Private myEnableScanSetting As String
        ''' <summary>
        ''' Communication-setting switch stored the same way as the scan setting and read through
        ''' IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' This and the next four configuration objects are created by the constructor before
        ''' SetDefault runs, because SetDefault calls SetDefault on each of them and would hit a
        ''' null reference otherwise.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Edit state read by IsEntry, IsEdited and IsError; Equals does not compare it, and
        ''' SetDefault resets it only when initializing.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Reference-licence data, created after SetDefault in the constructor and never reset by
        ''' SetDefault; Copy and Equals delegate to its own methods.
        ''' </summary>
        Private myReferLicence As CReferLicence
#End Region ' Fields
#Region "Constants"
        ''' <summary>
        ''' Three-digit width for key numbers; DispKeyNo pads with a literal 3, so changing this
        ''' constant alone does not change the displayed width.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3        '' <summary> アドレス番号最大値(3桁) </summary>

        '' <summary> リファレンス利用可能 設定名 </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        '' <summary> リファレンス利用 無効設定名 </summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"
#End Region ' Constants
#Region "Properties"

        ''' <summary>
        ''' Raw key number as stored and serialized; any string is accepted here, including
        ''' non-numeric text, which DispKeyNo then shows as empty.
        ''' </summary>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal value As String)
                myKeyNo = value
            End Set
        End Property

        ''' <summary>
        ''' Raw display name; Equals compares it ordinally and case-sensitively.
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Raw reference-authority text; IsEnableReferAuthority is the Boolean view and treats
        ''' anything other than exactly "On" as disabled.
        ''' </summary>
        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(ByVal value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>
        ''' Raw text of the scan-setting switch; text that VB cannot convert to Boolean makes the
        ''' IsEnableScanSetting getter throw.
        ''' </summary>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal value As String)
                myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Raw text of the communication-setting switch; Equals compares it case-insensitively, so
        ''' "True" and "true" count as the same value.
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' This and the other configuration properties must not be set to Nothing, since Copy,
        ''' Equals and SetDefault call methods on them without checking.
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' SendConfiguration also feeds WhatIsMySendMode, WhatIsMySendGroup and the S/MIME record,
        ''' which read SendMode, SendGroup and CertificationData from it.
        ''' </summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' FaxConfiguration.NetworkFaxMode.Model decides the result of WhatIsMyTargetModel.
        ''' </summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' Edit state of the entry; IsEntry, IsEdited, IsError and IsExist each accept a different
        ''' set of these states.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Copy replaces this with the result of ReferLicence.Copy instead of assigning the same
        ''' reference to the new object.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region ' Proeprties
#Region "Constructor"

        ''' <summary>コンストラクタ(初期化)</summary>
        Public Sub New()
            ' Strings start as "" rather than Nothing so Equals can call Equals and ToLower on
            ' them without a null check; the two Enable strings are overwritten with "False" by
            ' SetDefault a few lines below.
            Me.myKeyNo = ""
            Me.myName = ""
            Me.myEnableScanSetting = ""
            Me.myEnableCommunicationSetting = ""
            ' The nested objects must exist before SetDefault is called, because SetDefault
            ' forwards to each of their SetDefault methods.
            Me.myJobCommonConfiguration = New CJobCommonConfiguration()
            Me.myScanConfiguration = New CScanConfiguration()
            Me.myPrintConfiguration = New CPrintConfiguration()
            Me.mySendConfiguration = New CSendConfiguration()
            Me.myFaxConfiguration = New CFaxConfiguration()
            ' A fresh instance starts as NotRegistered, so IsEntry, IsEdited, IsError and IsExist
            ' all return False until the flag is changed.
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' Passing False keeps the KeyNo and EditFlag just set and resets the rest: afterwards
            ' Name is "", both Enable strings are "False", and each nested configuration holds its
            ' own defaults.
            Me.SetDefault(False)
            'リファレンスライセンス
            Me.myReferLicence = New CReferLicence()
            'リファレンス権限管理
            Me.myReferAuthority = REFERAUTHORITY_ON
        End Sub

#End Region ' Constructor
#Region "Public Method"

        ''' <summary>オブジェクトの複製を返す。</summary>
        ''' <returns>オブジェクトの複製。</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey
            ' The new instance builds its own default objects in its constructor; the With block
            ' below then replaces every field with values taken from this instance.
            Dim objTarget As New CProgramKey()
            With objTarget
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Nested objects are taken from their own Copy methods rather than by assigning
                ' the same reference, so the copy does not point at this instance's configuration
                ' objects.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
                .ScanConfiguration = Me.ScanConfiguration.Copy()
                .PrintConfiguration = Me.PrintConfiguration.Copy()
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                ' Strings are assigned directly because .NET strings are immutable.
                .ReferAuthority = Me.ReferAuthority
            End With
            Return objTarget
        End Function

        ''' <summary> オブジェクト同士の内容の比較 </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean

            ' objInfo must not be Nothing, and neither object's string fields may be Nothing,
            ' since every check calls an instance method on them; the first mismatch returns False
            ' at once.
            With objInfo
                ' KeyNo is compared ordinally and case-sensitively, so "1" and "01" are different
                ' keys.
                If Not Me.KeyNo.Equals(.KeyNo) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                ' Both sides are lowered before comparing, so "True" and "true" match, while
                ' "True" and "1" still differ even though VB converts both to True.
                If Not Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) Then
                    Return False
                End If
                If Not Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) Then
                    Return False
                End If
                ' Nested objects decide equality through their own Equals methods, in the same
                ' order Copy duplicates them.
                If Not Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) Then
                    Return False
                End If
                If Not Me.ScanConfiguration.Equals(.ScanConfiguration) Then
                    Return False
                End If
                If Not Me.PrintConfiguration.Equals(.PrintConfiguration) Then
                    Return False
                End If
                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                    Return False
                End If
                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                    Return False
                End If
                If Not Me.ReferLicence.Equals(.ReferLicence) Then
                    Return False
                End If
                ' ReferAuthority is compared case-sensitively, unlike the Enable strings; EditFlag
                ' is never compared, so two entries in different edit states can still be equal.
                If Not Me.ReferAuthority.Equals(.ReferAuthority) Then
                    Return False
                End If
            End With
            ' Reached only when every compared field matches.
            Return True
        End Function

        ''' <summary> デフォルト値設定 </summary>
        ''' <param name="_DoInit">イニシャライズするか否か</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault(ByVal _DoInit As Boolean)

            ' With _DoInit False only the content is reset and KeyNo and the edit state survive;
            ' with True the entry also becomes unnumbered and NotRegistered.
            If _DoInit Then
                ''イニシャライズの時のみ
                myKeyNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' Boolean.ToString yields "False", the same text the IsEnable setters write, so the
            ' Boolean getters read it back as False.
            myEnableScanSetting = False.ToString()
            myEnableCommunicationSetting = False.ToString()
            ' Each nested configuration resets itself; ReferLicence and ReferAuthority are left as
            ' they are in both modes.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>画面表示用の番号を取得する。</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric accepts any text VB can read as a number, so "7" becomes "007" and
                ' "123" stays "123"; PadLeft never truncates, so "1234" stays four characters, and
                ' empty or non-numeric text yields "".
                If (IsNumeric(Me.myKeyNo)) Then
                    Return Me.myKeyNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary> コミュニケーション設定 </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CType uses VB's string-to-Boolean conversion: "True" or "False" in any letter
                ' case and numeric text such as "0" or "1" convert, while "" or other text throws
                ' InvalidCastException.
                Return CType(myEnableCommunicationSetting, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which both the getter and Equals accept.
                myEnableCommunicationSetting = value.ToString
            End Set
        End Property

        ''' <summary> スキャン設定 </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsEnableScanSetting() As Boolean
            Get
                ' Same conversion as IsEnableCommunicationSetting; right after construction the
                ' stored text is "False", so this returns False.
                Return CType(myEnableScanSetting, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnableScanSetting = value.ToString
            End Set
        End Property

        '' <summary> 登録として扱ってよいか判定する </summary>
        '' <returns> 判定結果 </returns>
        '' <remarks> 登録, 更新, 追加 で True </remarks>
        Public Function IsEntry() As Boolean
            ' Appended, Modified and Registered count as entries; NotRegistered, Deleted, OnError
            ' and OnErrorDuplicate do not.
            Select Case myEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary> 編集されたか判定する </summary>
        ''' <returns> 判定結果 </returns>
        ''' <remarks> 更新, 追加, 削除 で True </remarks>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, Registered is not counted here and Deleted is, so a deleted entry is
            ' edited but no longer an entry.
            Select Case myEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, _
                        DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary> エラー状態か判定する </summary>
        ''' <returns> 判定結果 </returns>
        ''' <remarks> エラー, 重複エラー で True </remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors; an error entry is neither an
            ' entry nor edited by the other checks.
            Select Case myEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '' <summary> 存在する要素か判定する </summary>
        '' <returns> 判定結果 </returns>
        '' <remarks> See IsEntry, IsError </remarks>
        Public Function IsExist() As Boolean
            ' The non-short-circuit Or evaluates both checks, which is harmless since neither
            ' changes state; NotRegistered and Deleted are the shown states that make this False.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary> リファレンス設定 </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' The comparison is exact: anything other than "On", including "" or Nothing,
                ' reads as False.
                If myReferAuthority = REFERAUTHORITY_ON Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so setting through this property replaces any
                ' other stored text with "On" or "Off".
                If value Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property
        ''' <summary> アドレスタイプ判定 </summary>
        ''' <returns>送信モード</returns>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Left unassigned so that SendMode text not listed below falls through to the zero
            ' value of SendModeType.
            Dim bResult As CEnumDefine.SendModeType
            ' Each case matches its literal text exactly; "Email" maps to Email, but text in
            ' another letter case or with extra spaces falls to the end of the function.
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return CEnumDefine.SendModeType.None
                ' VB string comparison treats Nothing like "", so a SendMode of Nothing also lands
                ' here and gives NotRegistered.
                Case ""
                    Return CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    Return CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return CEnumDefine.SendModeType.WebDav
            End Select
            ' Reached only for text not listed above; returns the zero value of SendModeType.
            Return bResult
        End Function

        ''' <summary> 送信グループタイプ判定 </summary>
        ''' <returns>送信モード</returns>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Only the exact texts "Scan" and "Fax" are recognized; anything else, including "" or
            ' Nothing, gives DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
            End Select
            Return CEnumDefine.SendGroupType.DoNotCare
        End Function

        ''' <summary> 送信グループ Scanの判定 </summary>
        ''' <returns>送信モード</returns>
        Public Function IsSendGroupScan() As Boolean
            ' Wrapper over WhatIsMySendGroup, so the same exact-text rule applies and DoNotCare
            ' gives False.
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function

        ''' <summary> 送信グループ Faxの判定 </summary>
        ''' <returns>送信モード</returns>
        Public Function IsSendGroupFax() As Boolean
            ' Wrapper over WhatIsMySendGroup; True only for the exact group text "Fax".
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        '-------------------------------------------------------------------------------
        ' ファクス宛先の機種判定
        '-------------------------------------------------------------------------------
        ''' <summary> ファクス宛先の機種判定 </summary>
        ''' <returns>機種</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Unassigned, so any model text other than "Monochrome" or "Color" returns the zero
            ' value of TargetModelType.
            Dim bResult As CEnumDefine.TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
            Return bResult
        End Function

#End Region ' Public Method
#Region "Shared Method"
        ''' <summary>
        ''' Column names for the package header, filled once by the shared constructor; position i
        ''' names the value GetPackageDataRecord writes from csvPath(i).
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' Runs once before the class is first used; insertion order is column order, so a new
        ''' column must be added here and to csvPath at the same position.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("EMailTo")
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")
            m_PackageDataName.Add("SMBHost")
            m_PackageDataName.Add("SMBUser")
            m_PackageDataName.Add("SMBPassword")
            m_PackageDataName.Add("SMBFolder")
            m_PackageDataName.Add("BoxName")
            m_PackageDataName.Add("BoxID")
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            ' Header names are written exactly as they appear here, embedded spaces included, so a
            ' reader of the package file must match this text.
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")
            m_PackageDataName.Add("SmimeData")
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            m_PackageDataName.Add("IfaxCapability")
            m_PackageDataName.Add("Resol200_100")
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")
            m_PackageDataName.Add("Resol600_600")
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            m_PackageDataName.Add("EnableScanSetting")
            m_PackageDataName.Add("EnableCommunicationSetting")
            m_PackageDataName.Add("JobName")
            m_PackageDataName.Add("ColorInfoAuto")
            m_PackageDataName.Add("ColorInfoMode")
            m_PackageDataName.Add("AutoExpo")
            m_PackageDataName.Add("Brightness")
            m_PackageDataName.Add("Density")
            m_PackageDataName.Add("MonochromeDensity")
            m_PackageDataName.Add("BackGroundDensity")
            m_PackageDataName.Add("DuplexMode")
            m_PackageDataName.Add("CoverAndDuplex")
            m_PackageDataName.Add("DividedReading")
            m_PackageDataName.Add("Thick")
            m_PackageDataName.Add("NoImageAreaErase")
            m_PackageDataName.Add("FullRangeImage")
            m_PackageDataName.Add("DoneStamp")
            m_PackageDataName.Add("OriginalOrientation")
            m_PackageDataName.Add("OriginalImage")
            m_PackageDataName.Add("OriginalSize_Auto")
            m_PackageDataName.Add("OriginalSize_SizeCode")
            m_PackageDataName.Add("OriginalSize_Dimension_X")
            m_PackageDataName.Add("OriginalSize_Dimension_Y")
            m_PackageDataName.Add("OriginalSize_FeedDirection")
            m_PackageDataName.Add("SpecialOriginModeType")
            m_PackageDataName.Add("Resolution")
            m_PackageDataName.Add("FileFormat")
            m_PackageDataName.Add("PdfMergeType")
            m_PackageDataName.Add("OutputPageMode")
            m_PackageDataName.Add("Zoom_Auto")
            m_PackageDataName.Add("Zoom_X")
            m_PackageDataName.Add("Zoom_Y")
            m_PackageDataName.Add("OriginalErase_FrameErase")
            m_PackageDataName.Add("OriginalErase_Center")
            m_PackageDataName.Add("OriginalErase_Top")
            m_PackageDataName.Add("OriginalErase_Bottom")
            m_PackageDataName.Add("OriginalErase_Right")
            m_PackageDataName.Add("OriginalErase_Left")
            m_PackageDataName.Add("Bind_Auto")
            m_PackageDataName.Add("Bind_Direction")
            m_PackageDataName.Add("BookCopy_Enable")
            m_PackageDataName.Add("BookCopy_BookCopyType")
            m_PackageDataName.Add("BookCopy_Bind")
            m_PackageDataName.Add("Stamp_Enable")
            m_PackageDataName.Add("Stamp_Only1stPage")
            m_PackageDataName.Add("Stamp_TypeSelect")
            m_PackageDataName.Add("Stamp_Type")
            m_PackageDataName.Add("Stamp_DownloadFileID")
            m_PackageDataName.Add("Stamp_Position")
            m_PackageDataName.Add("Stamp_Horizontal_Enable")
            m_PackageDataName.Add("Stamp_Horizontal_Direction")
            m_PackageDataName.Add("Stamp_Horizontal_Value")
            m_PackageDataName.Add("Stamp_Vertical_Enable")
            m_PackageDataName.Add("Stamp_Vertical_Direction")
            m_PackageDataName.Add("Stamp_Vertical_Value")
            m_PackageDataName.Add("Stamp_CharacterSize")
            m_PackageDataName.Add("Stamp_Color")
            m_PackageDataName.Add("DateStamp_Enable")
            m_PackageDataName.Add("DateStamp_Only1stPage")
            m_PackageDataName.Add("DateStamp_DateType")
            m_PackageDataName.Add("DateStamp_TimeType")
            m_PackageDataName.Add("DateStamp_CharacterPoint")
            m_PackageDataName.Add("DateStamp_Position")
            m_PackageDataName.Add("DateStamp_Horizontal_Enable")
            m_PackageDataName.Add("DateStamp_Horizontal_Direction")
            m_PackageDataName.Add("DateStamp_Horizontal_Value")
            m_PackageDataName.Add("DateStamp_Vertical_Enable")
            m_PackageDataName.Add("DateStamp_Vertical_Direction")
            m_PackageDataName.Add("DateStamp_Vertical_Value")
            m_PackageDataName.Add("DateStamp_Color")
            m_PackageDataName.Add("PageStamp_Enable")
            m_PackageDataName.Add("PageStamp_Type")
            m_PackageDataName.Add("PageStamp_StartPage")
            m_PackageDataName.Add("PageStamp_StartChapter")
            m_PackageDataName.Add("PageStamp_Position")
            m_PackageDataName.Add("PageStamp_Horizontal_Enable")
            m_PackageDataName.Add("PageStamp_Horizontal_Direction")
            m_PackageDataName.Add("PageStamp_Horizontal_Value")
            m_PackageDataName.Add("PageStamp_Vertical_Enable")
            m_PackageDataName.Add("PageStamp_Vertical_Direction")
            m_PackageDataName.Add("PageStamp_Vertical_Value")
            m_PackageDataName.Add("PageStamp_Color")
            m_PackageDataName.Add("PageStamp_CharacterPoint")
            m_PackageDataName.Add("HeaderFooterStamp_Enable")
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")
            m_PackageDataName.Add("Notification")
            m_PackageDataName.Add("EmailModeTo")
            m_PackageDataName.Add("EmailInfoSubjectNo")
            m_PackageDataName.Add("EmailInfoContentsNo")
            m_PackageDataName.Add("Fcode")
            m_PackageDataName.Add("TxSUB")
            m_PackageDataName.Add("PasswordSend")
            m_PackageDataName.Add("TxPWD")
            m_PackageDataName.Add("Timer_Enable")
            m_PackageDataName.Add("TimeAccessValue_Hour")
            m_PackageDataName.Add("TimeAccessValue_Minute")
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("GroundAdjustmentMode")
            m_PackageDataName.Add("PageUnit")
            m_PackageDataName.Add("DateStamp_CharacterType")
            m_PackageDataName.Add("PageStamp_CharacterType")
            m_PackageDataName.Add("SearchablePdf_Enable")
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
            m_PackageDataName.Add("OutlinePdf")
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting")
            m_PackageDataName.Add("PDF_A")
            m_PackageDataName.Add("LinearizedPdf")
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")
            m_PackageDataName.Add("WhitePaperRemoval")
            m_PackageDataName.Add("FaxResolution")
            m_PackageDataName.Add("ThinPaperOriginMode")
            m_PackageDataName.Add("DespeckleOriginMode")
            m_PackageDataName.Add("SearchablePdfAutoFileName")
            m_PackageDataName.Add("OfficeOpenXml_ OutputType")
            m_PackageDataName.Add("SignatureSetting_Signature")
            m_PackageDataName.Add("SignatureSetting_EncryptionLevel")
        End Sub

        ''' <summary>Packageファイル用ヘッダー情報を返す</summary>
        ''' <returns>Packageファイル用1行目</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String

            '' ヘッダー行は、前もって定義してある


            Dim sBuilder As New StringBuilder
            '' 文字列をセパレータでアペンド
            For i As Integer = 0 To m_PackageDataName.Count - 2
                ' Every name but the last gets a trailing tab; names A, B and C give "A", tab,
                ' "B", tab, "C" with no tab at the end.
                sBuilder.Append(m_PackageDataName(i) + vbTab)
            Next
            ' Relies on the list being non-empty, which the shared constructor guarantees; with an
            ' empty list this index would be -1.
            sBuilder.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            ''
            Return sBuilder.ToString
        End Function

        ''' <summary>
        ''' Builds one tab-separated data line that matches GetPackageHeader column by column,
        ''' resolving each dotted property path against this instance through
        ''' CDataUtility.GetValueByPath.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim strRecord As String
            Dim csvPath() As String
            Dim sBuilder As New StringBuilder
            Dim i As Integer
            ' Each entry is a dot-separated chain of property names starting from this object,
            ' such as SendConfiguration.AddressInfo.SendMode, which WhatIsMySendMode also reads;
            ' the order must equal that of m_PackageDataName.
            csvPath = New String() { _
                "KeyNo", _
                "Name", _
                "SendConfiguration.SendGroup", _
                "SendConfiguration.AddressInfo.SendMode", _
                "ReferLicence.UseReferLicence", _
                "ReferLicence.ReferPossibleLevel", _
                "ReferLicence.ReferGroupNo", _
                "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                "SendConfiguration.AddressInfo.FtpServerMode.User", _
                "SendConfiguration.AddressInfo.FtpServerMode.Password", _
                "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
                "SendConfiguration.AddressInfo.FtpServerMode.Address", _
                "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
                "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
                "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
                "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                "SendConfiguration.AddressInfo.SmbMode.Host", _
                "SendConfiguration.AddressInfo.SmbMode.User", _
                "SendConfiguration.AddressInfo.SmbMode.Password", _
                "SendConfiguration.AddressInfo.SmbMode.Folder", _
                "SendConfiguration.AddressInfo.BoxMode.Name", _
                "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
                "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
                "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                "SendConfiguration.AddressInfo.AbbrNo", _
                "SendConfiguration.AddressInfo.GroupAbbrNo", _
                "SendConfiguration.AddressInfo.SmimeData", _
                "FaxConfiguration.FaxCommonMode.FaxCapability", _
                "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
                "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
                "FaxConfiguration.FaxCommonMode.Overseas", _
                "FaxConfiguration.FaxCommonMode.Ecm", _
                "FaxConfiguration.FaxCommonMode.V34Modem", _
                "FaxConfiguration.FaxCommonMode.Check", _
                "FaxConfiguration.NetworkFaxMode.Model", _
                "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
                "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
                "FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
                "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                "EnableScanSetting", _
                "EnableCommunicationSetting", _
                "JobCommonConfiguration.JobInfo.JobName", _
                "JobCommonConfiguration.ColorInfo.AutoInfo", _
                "JobCommonConfiguration.ColorInfo.Mode", _
                "JobCommonConfiguration.ImageAdjust.AutoExpo", _
                "JobCommonConfiguration.ImageAdjust.Brightness", _
                "JobCommonConfiguration.ImageAdjust.Density", _
                "JobCommonConfiguration.ImageAdjust.MonochromeDensity", _
                "JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
                "ScanConfiguration.DuplexMode", _
                "ScanConfiguration.CoverAndDuplex", _
                "ScanConfiguration.DividedReading", _
                "ScanConfiguration.Thick", _
                "ScanConfiguration.NoImageAreaErase", _
                "ScanConfiguration.FullRangeImage", _
                "ScanConfiguration.DoneStamp", _
                "ScanConfiguration.OriginalOrientation.Direction", _
                "ScanConfiguration.OriginalImage.Type", _
                "ScanConfiguration.OriginalSize.AutoInfo", _
                "ScanConfiguration.OriginalSize.SizeCode", _
                "ScanConfiguration.OriginalSize.Dimension.X", _
                "ScanConfiguration.OriginalSize.Dimension.Y", _
                "ScanConfiguration.OriginalSize.FeedDirection", _
                "ScanConfiguration.SpecialOriginModeType", _
                "ScanConfiguration.Resolution.Type", _
                "ScanConfiguration.FileFormat", _
                "ScanConfiguration.PdfMergeType", _
                "ScanConfiguration.OutputPageMode", _
                "ScanConfiguration.Zoom.AutoInfo", _
                "ScanConfiguration.Zoom.XYZoom.X", _
                "ScanConfiguration.Zoom.XYZoom.Y", _
                "ScanConfiguration.OriginalErase.FrameErase", _
                "ScanConfiguration.OriginalErase.Center", _
                "ScanConfiguration.OriginalErase.Top", _
                "ScanConfiguration.OriginalErase.Bottom", _
                "ScanConfiguration.OriginalErase.Right", _
                "ScanConfiguration.OriginalErase.Left", _
                "ScanConfiguration.Bind.AutoInfo", _
                "ScanConfiguration.Bind.Direction", _
                "ScanConfiguration.BookCopy.Enable", _
                "ScanConfiguration.BookCopy.BookCopyType", _
                "ScanConfiguration.BookCopy.Bind", _
                "PrintConfiguration.TextPrintInfo.Stamp.Enable", _
                "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", _
                "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", _
                "PrintConfiguration.TextPrintInfo.Stamp.Type", _
                "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", _
                "PrintConfiguration.TextPrintInfo.Stamp.Position", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", _
                "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", _
                "PrintConfiguration.TextPrintInfo.Stamp.Color", _
                "PrintConfiguration.TextPrintInfo.DateStamp.Enable", _
                "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", _
                "PrintConfiguration.TextPrintInfo.DateStamp.DateType", _
                "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", _
                "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", _
                "PrintConfiguration.TextPrintInfo.DateStamp.Position", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", _
                "PrintConfiguration.TextPrintInfo.DateStamp.Color", _
                "PrintConfiguration.TextPrintInfo.PageStamp.Enable", _
                "PrintConfiguration.TextPrintInfo.PageStamp.Type", _
                "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", _
                "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", _
                "PrintConfiguration.TextPrintInfo.PageStamp.Position", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", _
                "PrintConfiguration.TextPrintInfo.PageStamp.Color", _
                "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
                "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", _
                "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
                "SendConfiguration.NotificationMode.Notification", _
                "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
                "SendConfiguration.EmailInfo.SubjectNo", _
                "SendConfiguration.EmailInfo.ContentsNo", _
                "FaxConfiguration.FaxSendMode.FCode", _
                "FaxConfiguration.FaxSendMode.TxSUB", _
                "FaxConfiguration.FaxSendMode.PasswordSend", _
                "FaxConfiguration.FaxSendMode.TxPWD", _
                "FaxConfiguration.FaxSendMode.Timer.Enable", _
                "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", _
                "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
                "SendConfiguration.AddressInfo.WebDavMode.User", _
                "SendConfiguration.AddressInfo.WebDavMode.Password", _
                "SendConfiguration.AddressInfo.WebDavMode.Folder", _
                "SendConfiguration.AddressInfo.WebDavMode.Address", _
                "SendConfiguration.AddressInfo.WebDavMode.PortNo", _
                "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
                "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
                "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", _
                "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", _
                "ScanConfiguration.PageUnit", _
                "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", _
                "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", _
                "ScanConfiguration.SearchablePdf.Enable", _
                "ScanConfiguration.SearchablePdf.SelectLanguage", _
                "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", _
                "ScanConfiguration.OutlinePdf", _
                "SendConfiguration.EmailInfo.AttachmentFileSetting", _
                "ScanConfiguration.Pdf_A", _
                "ScanConfiguration.LinearizedPdf", _
                "ScanConfiguration.OfficeOpenXml.OcrEnable", _
                "ScanConfiguration.OfficeOpenXml.SelectLanguage", _
                "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", _
                "ScanConfiguration.WhitePaperRemoval", _
                "ScanConfiguration.FaxResolution.Type", _
                "ScanConfiguration.ThinPaperOriginMode", _
                "ScanConfiguration.DespeckleOriginMode", _
                "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", _
                "ScanConfiguration.OfficeOpenXml.OutputType", _
                "ScanConfiguration.SignatureSetting.Signature", _
                "ScanConfiguration.SignatureSetting.EncryptionLevel" _
        }

            ' Visits the paths in array order so each output value falls under the header column
            ' at the same index.
            For i = 0 To csvPath.Length - 1
                strRecord = csvPath(i)

                '' プロパティ値取得
                '' プロパティ値付加
                sBuilder.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.GetValueByPath(Me, strRecord))
                ' A tab goes between values only, not after the last one, mirroring
                ' GetPackageHeader.
                If i <> csvPath.Length - 1 Then
                    '' データ部の終端に到達していない場合
                    '' 文字列をセパレータでアペンド
                    sBuilder.Append(vbTab)
                End If
            Next

            ''
            Return sBuilder.ToString
        End Function

        ''' <summary> ヘッダーを返す </summary>
        ''' <returns>ヘッダー文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' Fixed four-column header for the S/MIME certificate export, separate from the main
            ' package header.
            Return String.Format("{0}" + vbTab + "{1}" + vbTab + "{2}" + vbTab + "{3}", "AddressType", "AddressNo", "CertSize", "CertData")
        End Function

        ''' <summary> データ行を返す </summary>
        ''' <returns>データ行文字列</returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord() As String
            ' Certificate data is held as hex text, two characters per byte.
            Dim hexData As String = Me.SendConfiguration.AddressInfo.CertificationData
            Dim size As Integer
            ' Missing certificate data gives a size of 0; the hex text is still passed on to
            ' ConvertHexDataToMimeData as Nothing.
            If (Me.SendConfiguration.AddressInfo.CertificationData Is Nothing) Then
                size = 0
            Else
                ' Halving the hex length gives the byte count, so 10 characters give 5; the
                ' division is floating point and CInt rounds half to even, so a length of 7 gives
                ' 4 and 5 gives 2.
                size = CInt((hexData.Length / 2))
            End If

            ' AddressType is the literal "ProgramKey" and AddressNo is the raw KeyNo, not the
            ' padded DispKeyNo; the fields follow GetSmimePackageHeader's column order.
            Return "ProgramKey" + vbTab + Me.KeyNo + vbTab + CStr(size) + vbTab + DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(hexData)
        End Function

#End Region ' Shared Method
    End Class
End Namespace
