' Holds one program key's settings: its number, name, flags, edit state and five nested
' configuration objects, and turns them into XML-serializable properties and tab-separated package
' rows. The constructor and SetDefault put every nested object into a known state, so Copy, Equals
' and the package methods can reach into them without null checks. Copy and Equals walk the same
' members in the same order, and EditFlag is the one member that Copy carries but Equals ignores.
' The shared header list and the per-instance path list in GetPackageDataRecord are parallel: the
' header at index i names the value read through the path at index i, so the two must be edited
' together.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace Address
    ''' <summary>
    ''' The XML serializer writes this class under the type name ProgramKey and serializes its
    ''' public read/write properties. The Boolean views marked XmlIgnore below are left out, so only
    ''' the underlying string fields travel in XML.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey

        ''' <summary>
        ''' Three is also the width that DispKeyNo pads a numeric key number to with leading zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>
        ''' ReferAuthority holds one of these two exact strings. IsEnableReferAuthority compares
        ''' against "On" case-sensitively, so "on", an empty string or Nothing all read as disabled.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"

        ' Key番号.
        Private myKeyNo As String = ""
        ' 名称
        Private myName As String = ""
        ' オペレーションメニューの参照権(ON/OFF)
        Private myReferAuthority As String

        ' スキャン設定の可否(True/False)
        Private myEnableScanSetting As String = ""
        ' 個人設定の可否(True/False)
        Private myEnableCommunicationSetting As String = ""

        ' ジョブ共通設定.
        Private myJobCommonConfiguration As New Parameter.CJobCommonConfiguration
        ' スキャン共通設定.
        Private myScanConfiguration As New Parameter.CScanConfiguration
        ' プリント共通設定
        Private myPrintConfiguration As New Parameter.CPrintConfiguration
        ' 送信先設定.
        Private mySendConfiguration As New Parameter.CSendConfiguration
        ' Fax共通設定.
        Private myFaxConfiguration As New Parameter.CFaxConfiguration

        ' 編集状態.
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ' 参照権限.
        Private myReferLicence As Address.Parameter.CReferLicence

#Region " Public Property Field "

        ''' <summary>
        ''' Raw key number as stored and serialized. DispKeyNo gives the zero-padded display form,
        ''' and SetDefault(True) clears it to an empty string.
        ''' </summary>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Display name, compared case-sensitively in Equals and reset to an empty string by every
        ''' SetDefault call.
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' String form of the operation-menu reference right. Code should normally go through
        ''' IsEnableReferAuthority so that only the two constant values are ever stored here.
        ''' </summary>
        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(ByVal Value As String)
                myReferAuthority = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text so it serializes as "True"/"False". IsEnableScanSetting converts it with
        ''' CBool, so the value must be text that CBool accepts. Equals compares it without regard
        ''' to case.
        ''' </summary>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal Value As String)
                myEnableScanSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Same string-as-Boolean scheme as EnableScanSetting, read and written through
        ''' IsEnableCommunicationSetting and compared case-insensitively in Equals.
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter replaces the whole object, and Copy uses it to install a deep copy.
        ''' SetDefault, Copy and Equals all call members on this object, so it must not be set to
        ''' Nothing.
        ''' </summary>
        Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As Parameter.CJobCommonConfiguration)
                myJobCommonConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Replaced wholesale by the setter. It must stay non-null, because SetDefault, Copy,
        ''' Equals and the package record all dereference it.
        ''' </summary>
        Public Property ScanConfiguration() As Parameter.CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal Value As Parameter.CScanConfiguration)
                myScanConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Replaced wholesale by the setter. SetDefault, Copy and Equals dereference it, so it must
        ''' not be Nothing.
        ''' </summary>
        Public Property PrintConfiguration() As Parameter.CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As Parameter.CPrintConfiguration)
                myPrintConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Replaced wholesale by the setter. WhatIsMySendMode, WhatIsMySendGroup and the S/MIME
        ''' record read through it, so it must not be Nothing.
        ''' </summary>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Replaced wholesale by the setter. WhatIsMyTargetModel reads NetworkFaxMode.Model from
        ''' it, so it must not be Nothing.
        ''' </summary>
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Edit state that drives IsEntry, IsEdited, IsError and IsExist. Equals does not compare
        ''' it, so two keys can be equal while in different edit states. Only SetDefault(True)
        ''' resets it to NotRegistered.
        ''' </summary>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Created in the constructor rather than in its field declaration. SetDefault never resets
        ''' it, so it keeps its values across a SetDefault call.
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

#End Region

#Region " Constructer "

        ''' <summary>
        ''' Runs SetDefault first so the nested configurations hold defaults, then creates the
        ''' reference licence and turns the reference right on. A new key therefore starts with
        ''' KeyNo "", Name "", both enable flags "False" and ReferAuthority "On".
        ''' </summary>
        Public Sub New()
            ' Passing False leaves KeyNo and EditFlag at their field initial values, which here
            ' are already "" and NotRegistered, so the result matches SetDefault(True).
            SetDefault(False)

            ' This must follow SetDefault, which does not touch the licence. ReferAuthority gets
            ' its value only here; its field declaration leaves it Nothing until this line runs.
            Me.myReferLicence = New Parameter.CReferLicence
            ' デフォルト設定は参照権ON
            Me.myReferAuthority = REFERAUTHORITY_ON
        End Sub

#End Region

        ''' <summary>
        ''' Builds an independent duplicate. The new instance's constructor first fills in defaults,
        ''' which are then overwritten member by member. Strings and EditFlag are assigned directly,
        ''' while each nested object is replaced by its own Copy, so later edits to the copy's
        ''' configurations do not reach this instance.
        ''' </summary>
        Public Function Copy() As CProgramKey
            '新規インスタンスの生成.
            Dim [CObj] As New CProgramKey
            With [CObj]
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Each nested Copy result replaces the default object the constructor created, so
                ' no nested object is shared between the original and the copy.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
                .ScanConfiguration = Me.ScanConfiguration.Copy()
                .PrintConfiguration = Me.PrintConfiguration.Copy()
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                ' Copied as the raw string, so a value other than "On"/"Off" carries over
                ' unchanged.
                .ReferAuthority = Me.ReferAuthority
            End With
            '値を返す.
            Return [CObj]
        End Function

        ''' <summary>
        ''' Overloads Equals for a CProgramKey argument and returns False at the first member that
        ''' differs, in the same order as Copy. EditFlag is not compared. Because this is an
        ''' overload, a call whose argument is typed as Object still goes to Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' objInfo must not be Nothing, and neither must any of its compared members, because
            ' each member is dereferenced with no null check.
            With objInfo
                ' Key番号.
                If Me.KeyNo.Equals(.KeyNo) = False Then
                    Return False
                End If
                ' 名称
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                ' スキャン設定の可否(True/False)
                If Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then
                    Return False
                End If
                ' 個人設定の可否(True/False)
                If Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then
                    Return False
                End If
                ' ジョブ共通設定.
                If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then
                    Return False
                End If
                ' スキャン共通設定.
                If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then
                    Return False
                End If
                ' プリント共通設定.
                If Me.PrintConfiguration.Equals(.PrintConfiguration) = False Then
                    Return False
                End If
                ' 送信先設定.
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then
                    Return False
                End If
                ' Fax共通設定.
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then
                    Return False
                End If
                ' 参照権限.
                If Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If
                ' オペレーションメニューの参照権(ON/OFF)
                If Me.ReferAuthority.Equals(.ReferAuthority) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' Resets the editable content to defaults. When _DoInit is True it also clears the
        ''' identity, the key number and the edit state. ReferLicence and ReferAuthority are left as
        ''' they are in both cases.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False a caller can reset a key's settings while keeping its slot number
            ' and registration state.
            If _DoInit = True Then
                myKeyNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' CStr(False) gives "False", which CBool in IsEnableScanSetting reads back as False.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)
            ' Each nested object is reset in place rather than replaced, so references other code
            ' holds to these objects stay valid.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

#Region " IsXxx "

        ''' <summary>
        ''' True for the three states that mean the key is currently registered: Registered,
        ''' Appended or Modified. Every other state, including Deleted, NotRegistered and the error
        ''' states, gives False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Common.CEnumDefine.EEditFlag.Appended
                    Return True
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for the states that carry a pending change: Appended, Modified and Deleted.
        ''' Registered and NotRegistered give False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Appended
                    Return True
                Case Common.CEnumDefine.EEditFlag.Modified
                    '先にGXからPSA操作した場合にエラーとならないように対応
                    Return True
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' プログラムＫｅｙのエラー判定プロパティ
        ''' </summary>
        Public Function IsError() As Boolean
            ' True only for the two error states, OnError and OnErrorDuplicate.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError
                    Return True
                Case Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' A key exists if it is registered or in an error state. Or evaluates both calls,
            ' which is harmless here because both only read myEditFlag.
            Return Me.IsEntry Or Me.IsError
        End Function

#End Region

        ''' <summary>
        ''' 参照権限の有効非プロパティ(ON/OFF)
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Exact match against "On". For example, "Off", "ON", "" and Nothing all return
                ' False.
                If Me.myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so after any use of this setter the stored
                ' string is always exactly "On" or "Off".
                If value = True Then
                    Me.myReferAuthority = REFERAUTHORITY_ON
                Else
                    Me.myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property


#Region " WhatIs "

        ''' <summary>
        ''' 送信先の判定を行う
        ''' </summary>
        ''' <returns>送信先の種類 CEnumDefine.SendModeType</returns>
        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            ' Maps the stored send-mode text to the enum by exact, case-sensitive match. Text that
            ' matches no case falls out of the Select, and the function then returns the enum's
            ' zero value, whichever member that is.
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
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
                ' An empty send mode is reported as NotRegistered, which is distinct from the
                ' explicit "None" value above.
                Case ""
                    Return CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    Return CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return CEnumDefine.SendModeType.WebDav
            End Select
        End Function

        ''' <summary>
        ''' プログラムＫｅｙが指す送信グループを返す
        ''' </summary>
        ''' <returns>CEnumDefine.SendGroupType</returns>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Exact, case-sensitive match on the group text. Anything other than "Scan" or "Fax",
            ' including "" and "scan", gives DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' プログラムＫｅｙが送信グループＳｃａｎ送信か？
        ''' </summary>
        ''' <returns>該当の場合はＴｒｕｅ，それ以外はＦａｌｓｅ</returns>
        Public Function IsSendGroupScan() As Boolean
            ' Goes through WhatIsMySendGroup, so the same exact-match rule applies. For example,
            ' "scan" gives False.
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' プログラムＫｅｙが送信グループＦａｘ送信か？
        ''' </summary>
        ''' <returns>該当の場合はＴｒｕｅ，それ以外はＦａｌｓｅ</returns>
        Public Function IsSendGroupFax() As Boolean
            ' Same rule as IsSendGroupScan, but checks for the Fax group.
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Maps the network fax model text to the target model enum. Only "Monochrome" and "Color"
        ''' are recognized. Any other text leaves the Select without a Return, and the function
        ''' returns the enum's zero value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            'プロパティ
            'InovationFax利用, NetworkFax利用, NetworkFax未設定回避.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

#End Region

#Region " Disp "

        ' Key番号(表示用です｡Xmlシリ化いたしません.) 
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric decides whether a display form exists at all. Numeric text is
                ' left-padded with zeros to three characters, and anything else, such as an empty
                ' key number, shows as "".
                If IsNumeric(myKeyNo) = True Then
                    ' "7" becomes "007" and "42" becomes "042". PadLeft never shortens, so "1234"
                    ' stays "1234".
                    Return myKeyNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ' Xml 化 Private フィールドは、 Xml 化いたしません.
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool parses the stored text, so "True" or "False" in any case converts. An
                ' empty or non-Boolean string makes the conversion throw InvalidCastException.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", keeping the field in a form that the
                ' getter and Equals both accept.
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of EnableScanSetting. It uses the same CBool/CStr round trip as
        ''' IsEnableCommunicationSetting, so an empty stored string throws on read.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' Throws InvalidCastException if the stored text is not something CBool accepts.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", which is the same format SetDefault writes.
                myEnableScanSetting = CStr(Value)
            End Set
        End Property

#End Region

#Region "SmartProject PackageData"

        ''' <summary>
        ''' Column names for the tab-separated package export, shared by all instances and filled
        ''' once by the shared constructor. The position of each name must match the position of its
        ''' value path in GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once before the type is first used, so GetPackageHeader always sees the full list.
        ''' Appending, removing or reordering a name here requires the same change in the path list
        ''' of GetPackageDataRecord, or the headers and values drift out of alignment.
        ''' </summary>
        Shared Sub New()

            ' The first columns identify the key: number, name, send group and send mode. They
            ' line up with the paths KeyNo, Name, SendConfiguration.SendGroup and
            ' SendConfiguration.AddressInfo.SendMode.
            m_PackageDataName.Add("ProgramKeyNo")                                       'Key number
            m_PackageDataName.Add("Name")                                               'Name
            m_PackageDataName.Add("SendGroup")                                          'SendGroup
            m_PackageDataName.Add("SendMode")                                           'Sendmode
            m_PackageDataName.Add("UseReferLicence")                                    'Asscess privilege
            m_PackageDataName.Add("ReferPossibleLevel")                                 'Lv
            m_PackageDataName.Add("ReferGroupNo")                                       'Gr
            m_PackageDataName.Add("EMailTo")                                            'EMailSend
            m_PackageDataName.Add("FTPUser")                                            'ServerUser
            m_PackageDataName.Add("FTPPassword")                                        'FTPPassword
            m_PackageDataName.Add("FTPFolder")                                          'Store folder
            m_PackageDataName.Add("FTPAddress")                                         'Server address
            m_PackageDataName.Add("FTPPortNo")                                          'Port Number
            m_PackageDataName.Add("FTPProxy")                                           'ProxyFTP
            m_PackageDataName.Add("FTPAnonymous")                                       'Anonymous
            m_PackageDataName.Add("FTPPassive")                                         'Passive Mode
            m_PackageDataName.Add("SMBHost")                                            'host
            m_PackageDataName.Add("SMBUser")                                            'SMB Username
            m_PackageDataName.Add("SMBPassword")                                        'SMBPassword
            m_PackageDataName.Add("SMBFolder")                                          'SMB store folder
            m_PackageDataName.Add("BoxName")                                            'Box Name
            m_PackageDataName.Add("BoxID")                                              'BoxID
            m_PackageDataName.Add("FaxPhoneNumber")                                     'Destination Telephone Number(Fax)
            m_PackageDataName.Add("IfaxTo")                                             'Destination
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            ' Each name is written verbatim into the header row, so its exact text, spaces
            ' included, is what a reader of the package sees as the column title.
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")                                             'Indivisual destination  --</DestinationTable>
            m_PackageDataName.Add("GroupAbbrNo")                                        'Group destination  --</DestinationTable>
            m_PackageDataName.Add("SmimeData")                                          'S/MIME cert file
            m_PackageDataName.Add("FaxCapability")                                      'FaxCapability --</FaxCommon>
            m_PackageDataName.Add("FaxCommLineAuto")                                    'Comm Line Auto
            m_PackageDataName.Add("FaxCommLineLine")                                    'Comm Line(Line)
            m_PackageDataName.Add("FaxOverseas")                                        'Overseas
            m_PackageDataName.Add("FaxECM")                                             'ECM
            m_PackageDataName.Add("FaxV34Modem")                                        'V34 Modem
            m_PackageDataName.Add("FaxCheck")                                           'Check To Transmit --</FaxCommon>
            m_PackageDataName.Add("NetworkFaxModel")                                    'Network Fax Model
            m_PackageDataName.Add("IfaxCapability")                                     '(Ifax)Capability
            m_PackageDataName.Add("Resol200_100")                                       'Resol200_100
            m_PackageDataName.Add("Resol200_200")                                       'Resol200_200
            m_PackageDataName.Add("Resol400_400")                                       'Resol400_400
            m_PackageDataName.Add("Resol600_600")                                       'Resol600_600
            m_PackageDataName.Add("FaxOriginalWidth1")                                  '(Ifax)Paper Capability
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            m_PackageDataName.Add("Compression_Mh")                                     '(Ifax)compression
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            ' From here the order switches to the enable flags and then the job and scan settings,
            ' following the same sequence as the matching paths.
            m_PackageDataName.Add("EnableScanSetting")                                  'enable     --</ProgramKey>
            m_PackageDataName.Add("EnableCommunicationSetting")                         'enable     --</User>
            m_PackageDataName.Add("JobName")                                            'Job Information
            m_PackageDataName.Add("ColorInfoAuto")                                      'Color information
            m_PackageDataName.Add("ColorInfoMode")
            m_PackageDataName.Add("AutoExpo")                                           'Image adjustment
            m_PackageDataName.Add("Brightness")
            m_PackageDataName.Add("Density")
            m_PackageDataName.Add("MonochromeDensity")
            m_PackageDataName.Add("BackGroundDensity")
            m_PackageDataName.Add("DuplexMode")                                         'Scan Setting
            m_PackageDataName.Add("CoverAndDuplex")                                     'Cover page setting and duplex information
            m_PackageDataName.Add("DividedReading")                                     'divided reading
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
            ' The stamp, date stamp and page stamp columns that follow map to
            ' PrintConfiguration.TextPrintInfo paths in the same order.
            m_PackageDataName.Add("Stamp_Enable")                                       'Stamp     --</TextStamp>
            m_PackageDataName.Add("Stamp_Only1stPage")
            m_PackageDataName.Add("Stamp_TypeSelect")
            m_PackageDataName.Add("Stamp_Type")
            m_PackageDataName.Add("Stamp_DownloadFileID")
            m_PackageDataName.Add("Stamp_Position")
            m_PackageDataName.Add("Stamp_Horizontal_Enable")                             'PositionAdjust
            m_PackageDataName.Add("Stamp_Horizontal_Direction")
            m_PackageDataName.Add("Stamp_Horizontal_Value")
            m_PackageDataName.Add("Stamp_Vertical_Enable")
            m_PackageDataName.Add("Stamp_Vertical_Direction")
            m_PackageDataName.Add("Stamp_Vertical_Value")
            m_PackageDataName.Add("Stamp_CharacterSize")
            m_PackageDataName.Add("Stamp_Color")
            m_PackageDataName.Add("DateStamp_Enable")                                   'Date
            m_PackageDataName.Add("DateStamp_Only1stPage")
            m_PackageDataName.Add("DateStamp_DateType")
            m_PackageDataName.Add("DateStamp_TimeType")
            m_PackageDataName.Add("DateStamp_CharacterPoint")
            m_PackageDataName.Add("DateStamp_Position")
            m_PackageDataName.Add("DateStamp_Horizontal_Enable")                         'PositionAdjust
            m_PackageDataName.Add("DateStamp_Horizontal_Direction")
            m_PackageDataName.Add("DateStamp_Horizontal_Value")
            m_PackageDataName.Add("DateStamp_Vertical_Enable")
            m_PackageDataName.Add("DateStamp_Vertical_Direction")
            m_PackageDataName.Add("DateStamp_Vertical_Value")
            m_PackageDataName.Add("DateStamp_Color")
            m_PackageDataName.Add("PageStamp_Enable")                                   'Page
            m_PackageDataName.Add("PageStamp_Type")
            m_PackageDataName.Add("PageStamp_StartPage")
            m_PackageDataName.Add("PageStamp_StartChapter")
            m_PackageDataName.Add("PageStamp_Position")
            m_PackageDataName.Add("PageStamp_Horizontal_Enable")                         'PositionAdjust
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
            m_PackageDataName.Add("TimeAccessValue_Hour")                               'TimeAccessValue --</Transmit>
            m_PackageDataName.Add("TimeAccessValue_Minute")                             'TimeAccessValue --</Transmit>
            ' Columns added from here onward sit at the end of the row rather than next to related
            ' columns. The matching paths are appended at the end of the path list in the same
            ' order.
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            m_PackageDataName.Add("Compression_JpegColor")                              '(Ifax)compression
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("GroundAdjustmentMode")                               'Gather
            m_PackageDataName.Add("PageUnit")                                           'PageStamp --</TextStamp>
            m_PackageDataName.Add("DateStamp_CharacterType")                            'DateStamp --</TextStamp>
            m_PackageDataName.Add("PageStamp_CharacterType")                            'PageStamp --</TextStamp>
            m_PackageDataName.Add("SearchablePdf_Enable")                               'SearchablePdf --</SearchablePdf>
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")                       'SearchablePdf --</SearchablePdf>
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")           'SearchablePdf --</SearchablePdf>
            m_PackageDataName.Add("OutlinePdf")                                         'Outline Pdf
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting")                     'Email Attachment File--</EmailInfo>
            m_PackageDataName.Add("PDF_A")                                              'PDF/A
            m_PackageDataName.Add("LinearizedPdf")                                      'LinearizedPdf 
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")                            'OfficeOpenXml --</Office Open XML(PowerPoint)>
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")                       'OfficeOpenXml --</Office Open XML(PowerPoint)>
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")           'OfficeOpenXml --</Office Open XML(PowerPoint)>
            m_PackageDataName.Add("WhitePaperRemoval")                                  'WhitePaperRemoval
            m_PackageDataName.Add("FaxResolution")                                      'FaxResolution
            m_PackageDataName.Add("ThinPaperOriginMode")
            m_PackageDataName.Add("DespeckleOriginMode")
            m_PackageDataName.Add("SearchablePdfAutoFileName")


        End Sub

        ''' <summary>
        ''' Joins every column name with tabs and adds no trailing tab. For example, the names A, B
        ''' and C give "A&lt;tab&gt;B&lt;tab&gt;C".
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim hstr As New System.Text.StringBuilder

            ' The loop stops one short of the last name so that a tab follows every name except
            ' the final one.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                hstr.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            ' Appends the last name without a trailing tab. This relies on the list being
            ' non-empty, which the shared constructor ensures.
            hstr.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return hstr.ToString()
        End Function


        ''' <summary>
        ''' Produces one tab-separated data row for this key. Its columns are in the same order as
        ''' GetPackageHeader, so a header line followed by one record per key forms a table.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim dataPath As String
            Dim pathList() As String
            Dim str As New System.Text.StringBuilder

            ' Dotted property paths starting at this object. For example,
            ' "SendConfiguration.AddressInfo.SendMode" reads SendConfiguration, then AddressInfo,
            ' then SendMode. Entry i must describe the value for header i in m_PackageDataName.
            pathList = New String() _
            { "KeyNo", "Name", "SendConfiguration.SendGroup", "SendConfiguration.AddressInfo.SendMode", "ReferLicence.UseReferLicence", _
            "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
            "SendConfiguration.AddressInfo.FtpServerMode.User", "SendConfiguration.AddressInfo.FtpServerMode.Password", "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
            "SendConfiguration.AddressInfo.FtpServerMode.Address", "SendConfiguration.AddressInfo.FtpServerMode.PortNo", "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
            "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", "SendConfiguration.AddressInfo.FtpServerMode.Passive", "SendConfiguration.AddressInfo.SmbMode.Host", _
            "SendConfiguration.AddressInfo.SmbMode.User", "SendConfiguration.AddressInfo.SmbMode.Password", "SendConfiguration.AddressInfo.SmbMode.Folder", _
            "SendConfiguration.AddressInfo.BoxMode.Name", "SendConfiguration.AddressInfo.BoxMode.BoxID", "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
            "SendConfiguration.AddressInfo.IfaxMode.ToInfo", "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
            "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", "SendConfiguration.AddressInfo.AbbrNo", "SendConfiguration.AddressInfo.GroupAbbrNo", _
            "SendConfiguration.AddressInfo.SmimeData", "FaxConfiguration.FaxCommonMode.FaxCapability", "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
            "FaxConfiguration.FaxCommonMode.CommLine.CommLine", "FaxConfiguration.FaxCommonMode.Overseas", "FaxConfiguration.FaxCommonMode.Ecm", _
            "FaxConfiguration.FaxCommonMode.V34Modem", "FaxConfiguration.FaxCommonMode.Check", "FaxConfiguration.NetworkFaxMode.Model", _
            "FaxConfiguration.IfaxMode.Capability.IfaxCapability", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
            "FaxConfiguration.IfaxMode.Capability.Compression.Mr", "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", "EnableScanSetting", _
            "EnableCommunicationSetting", "JobCommonConfiguration.JobInfo.JobName", "JobCommonConfiguration.ColorInfo.AutoInfo", _
            "JobCommonConfiguration.ColorInfo.Mode", "JobCommonConfiguration.ImageAdjust.AutoExpo", "JobCommonConfiguration.ImageAdjust.Brightness", _
            "JobCommonConfiguration.ImageAdjust.Density", "JobCommonConfiguration.ImageAdjust.MonochromeDensity", "JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
            "ScanConfiguration.DuplexMode", "ScanConfiguration.CoverAndDuplex", "ScanConfiguration.DividedReading", _
            "ScanConfiguration.Thick", "ScanConfiguration.NoImageAreaErase", "ScanConfiguration.FullRangeImage", _
            "ScanConfiguration.DoneStamp", "ScanConfiguration.OriginalOrientation.Direction", "ScanConfiguration.OriginalImage.Type", _
            "ScanConfiguration.OriginalSize.AutoInfo", "ScanConfiguration.OriginalSize.SizeCode", "ScanConfiguration.OriginalSize.Dimension.X", _
            "ScanConfiguration.OriginalSize.Dimension.Y", "ScanConfiguration.OriginalSize.FeedDirection", "ScanConfiguration.SpecialOriginModeType", _
            "ScanConfiguration.Resolution.Type", "ScanConfiguration.FileFormat", "ScanConfiguration.PdfMergeType", _
            "ScanConfiguration.OutputPageMode", "ScanConfiguration.Zoom.AutoInfo", "ScanConfiguration.Zoom.XYZoom.X", _
            "ScanConfiguration.Zoom.XYZoom.Y", "ScanConfiguration.OriginalErase.FrameErase", "ScanConfiguration.OriginalErase.Center", _
            "ScanConfiguration.OriginalErase.Top", "ScanConfiguration.OriginalErase.Bottom", "ScanConfiguration.OriginalErase.Right", _
            "ScanConfiguration.OriginalErase.Left", "ScanConfiguration.Bind.AutoInfo", "ScanConfiguration.Bind.Direction", _
            "ScanConfiguration.BookCopy.Enable", "ScanConfiguration.BookCopy.BookCopyType", "ScanConfiguration.BookCopy.Bind", _
            "PrintConfiguration.TextPrintInfo.Stamp.Enable", "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", _
            "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", "PrintConfiguration.TextPrintInfo.Stamp.Type", "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", _
            "PrintConfiguration.TextPrintInfo.Stamp.Position", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", _
            "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", _
            "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", "PrintConfiguration.TextPrintInfo.Stamp.Color", _
            "PrintConfiguration.TextPrintInfo.DateStamp.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", "PrintConfiguration.TextPrintInfo.DateStamp.DateType", _
            "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.DateStamp.Position", _
            "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", _
            "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", _
            "PrintConfiguration.TextPrintInfo.DateStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.Type", _
            "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", "PrintConfiguration.TextPrintInfo.PageStamp.Position", _
            "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", _
            "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", _
            "PrintConfiguration.TextPrintInfo.PageStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", _
            "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", "SendConfiguration.NotificationMode.Notification", "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
            "SendConfiguration.EmailInfo.SubjectNo", "SendConfiguration.EmailInfo.ContentsNo", "FaxConfiguration.FaxSendMode.FCode", _
            "FaxConfiguration.FaxSendMode.TxSUB", "FaxConfiguration.FaxSendMode.PasswordSend", "FaxConfiguration.FaxSendMode.TxPWD", _
            "FaxConfiguration.FaxSendMode.Timer.Enable", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
            "SendConfiguration.AddressInfo.WebDavMode.User", "SendConfiguration.AddressInfo.WebDavMode.Password", "SendConfiguration.AddressInfo.WebDavMode.Folder", _
            "SendConfiguration.AddressInfo.WebDavMode.Address", "SendConfiguration.AddressInfo.WebDavMode.PortNo", "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
            "SendConfiguration.AddressInfo.WebDavMode.Ssl", "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
            "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", "ScanConfiguration.PageUnit", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", _
            "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", "ScanConfiguration.SearchablePdf.Enable", "ScanConfiguration.SearchablePdf.SelectLanguage", _
            "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", "ScanConfiguration.OutlinePdf", "SendConfiguration.EmailInfo.AttachmentFileSetting", _
            "ScanConfiguration.Pdf_A", "ScanConfiguration.LinearizedPdf", "ScanConfiguration.OfficeOpenXml.OcrEnable", _
            "ScanConfiguration.OfficeOpenXml.SelectLanguage", "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", "ScanConfiguration.WhitePaperRemoval", _
            "ScanConfiguration.FaxResolution.Type", "ScanConfiguration.ThinPaperOriginMode", "ScanConfiguration.DespeckleOriginMode", _
            "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName" _
            }

            ' Visits the paths in array order, which is the column order.
            For i As Integer = 0 To pathList.Length - 1
                dataPath = pathList(i)
                ' CDataUtility.GetValueByPath resolves the dotted path against this instance, and
                ' its result is appended as the cell text.
                str.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.GetValueByPath(Me, dataPath))
                ' A tab separates cells, with none after the last one, which matches the layout of
                ' GetPackageHeader.
                If i <> pathList.Length - 1 Then str.Append(vbTab)
            Next
            Return str.ToString()
        End Function

        ''' <summary>
        ''' Four fixed columns for the S/MIME certificate export. They match the four fields built
        ''' by GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>
        ''' Builds one certificate row: the literal type "ProgramKey", the key number, the
        ''' certificate size and the converted certificate text, all separated by tabs.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim certSize As Integer = 0
            Dim In_CertFile As String = Me.SendConfiguration.AddressInfo.CertificationData
            ' When no certificate text is present, certSize stays 0 and Nothing is passed on to
            ' the conversion call.
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Two text characters are counted per byte. For example, 2048 characters give
                ' 1024. CInt rounds half to even, so an odd length such as 5 gives 2.
                certSize = CInt(In_CertFile.Length / 2)
            End If

            ' The certificate text goes through CDataUtility.ConvertHexDataToMimeData before it is
            ' written, and certSize is turned into text by the string concatenation.
            Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & certSize & vbTab & _
                   DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(In_CertFile)

        End Function

#End Region
    End Class
End Namespace
