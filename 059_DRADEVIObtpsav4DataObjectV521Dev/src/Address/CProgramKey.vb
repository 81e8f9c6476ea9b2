' Holds the settings of one program key and turns them into tab-separated package text. A key has
' a key number, a name, text flags for scan and communication settings, a refer-authority switch,
' an edit state, and nested job, scan, print, send, fax and licence configuration objects. The
' constructor builds every nested object before calling SetDefault, which resets them in place,
' and Copy and Equals walk the same members. The edit state feeds IsEntry, IsEdited, IsError and
' IsExist, while the WhatIsMy functions map strings stored in the nested send and fax objects to
' enums. GetPackageHeader and GetPackageDataRecord emit matching columns from two parallel lists,
' and the Smime pair emits a separate four-column line for certificate data.
Option Explicit On
'PRD_BT000051 2009.05.27 appended begin --------------------------------
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
'PRD_BT000051 2009.05.27 appended end ----------------------------------

Namespace Address


    '------------------------------------------------------------------------------
    ' Class: CProgramKey
    ' Description:   This class contains data infos for program key setting
    '------------------------------------------------------------------------------

    <System.Xml.Serialization.XmlType("ProgramKey")> _
    Public Class CProgramKey

#Region "attributes"

        ''' <summary>
        ''' Key number kept as text. DispKeyNo pads it to three digits only when it is numeric, and
        ''' Equals compares it case-sensitively.
        ''' </summary>
        Private myKeyNo As String
        ''' <summary>
        ''' Reset to "" by SetDefault whether or not the key number and edit flag are also reset.
        ''' </summary>
        Private myName As String
        ''' <summary>
        ''' Holds REFERAUTHORITY_ON or REFERAUTHORITY_OFF as text. The constructor starts it at
        ''' "On", SetDefault never touches it, and IsEnableReferAuthority reads it by exact,
        ''' case-sensitive match.
        ''' </summary>
        Private myReferAuthority As String 'PRD_BT000092 2009.07.27 Appended
        ''' <summary>
        ''' A Boolean stored as text. SetDefault assigns the Boolean False, which VB converts to
        ''' "False", so after construction it holds "False" rather than "". IsEnableScanSetting
        ''' converts it back with CBool, and Equals compares it ignoring case.
        ''' </summary>
        Private myEnableScanSetting As String
        ''' <summary>
        ''' Uses the same text-Boolean scheme as myEnableScanSetting. It is read and written through
        ''' IsEnableCommunicationSetting and compared ignoring case in Equals.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' The nested configurations are created once in the constructor, reset in place by
        ''' SetDefault and passed through their own Copy and Equals. Copy, Equals and SetDefault
        ''' call into them without a Nothing check, so they must stay non-Nothing.
        ''' </summary>
        Private myJobCommonConfiguration As Parameter.CJobCommonConfiguration
        Private myScanConfiguration As Parameter.CScanConfiguration
        Private myPrintConfiguration As Parameter.CPrintConfiguration
        Private mySendConfiguration As Parameter.CSendConfiguration
        Private myFaxConfiguration As Parameter.CFaxConfiguration
        ''' <summary>
        ''' Edit state of this key. The constructor starts it at NotRegistered and SetDefault(True)
        ''' puts it back there. IsEntry, IsEdited, IsError and IsExist classify only this value.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag
        ''' <summary>
        ''' Licence settings. The constructor creates this after SetDefault has run, which works
        ''' because SetDefault never touches it. Copy and Equals handle it like the other nested
        ''' objects.
        ''' </summary>
        Private myReferLicence As Parameter.CReferLicence

        '<Add Start 2011/07/01
        Public Const LENGTH_NUMBER As Integer = 3
        '<Add End 2011/07/01

        'PRD_BT000092 2009.07.27 Appended begin --------------------------------
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"
        'PRD_BT000092 2009.07.27 Appended end ----------------------------------

#End Region 'attributes

#Region "Properties"

        ''' <summary>
        ''' The plain read/write properties from here on expose the fields one to one. They are what
        ''' the XML serializer writes for this type, because the derived Boolean and display views
        ''' further down are marked XmlIgnore.
        ''' </summary>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property


        'PRD_BT000092 2009.07.27 Appended begin --------------------------------
        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get

            Set(ByVal value As String)
                myReferAuthority = value
            End Set
        End Property
        'PRD_BT000092 2009.07.27 Appended end ----------------------------------

        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal Value As String)
                myEnableScanSetting = Value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As Parameter.CJobCommonConfiguration)
                myJobCommonConfiguration = Value
            End Set
        End Property

        Public Property ScanConfiguration() As Parameter.CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal Value As Parameter.CScanConfiguration)
                myScanConfiguration = Value
            End Set
        End Property

        Public Property PrintConfiguration() As Parameter.CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As Parameter.CPrintConfiguration)
                myPrintConfiguration = Value
            End Set
        End Property

        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Callers move the key between states by setting this. IsEntry, IsEdited, IsError and
        ''' IsExist all derive from it.
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property


#End Region 'Properties

#Region "methods"

        ''' <summary>
        ''' Builds a key with empty text fields and fresh nested objects. The nested configurations
        ''' must exist before SetDefault(False) runs, because SetDefault calls SetDefault on each of
        ''' them. Passing False keeps the NotRegistered flag just assigned. Afterwards both enable
        ''' settings hold "False" rather than "", so the CBool-based properties can be read at once;
        ''' CBool("") would raise InvalidCastException.
        ''' </summary>
        Public Sub New()
            Me.myKeyNo = ""
            Me.myName = ""
            ' These two "" values are replaced with "False" by the SetDefault call below.
            Me.myEnableScanSetting = ""
            Me.myEnableCommunicationSetting = ""
            Me.myJobCommonConfiguration = New Parameter.CJobCommonConfiguration
            Me.myScanConfiguration = New Parameter.CScanConfiguration
            Me.myPrintConfiguration = New Parameter.CPrintConfiguration
            Me.mySendConfiguration = New Parameter.CSendConfiguration
            Me.myFaxConfiguration = New Parameter.CFaxConfiguration
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            ' Must stay after the five New lines above; SetDefault resets those objects in place.
            Me.SetDefault(False)
            ' Created after SetDefault, which never resets the licence, so moving this line above
            ' it would change nothing.
            Me.myReferLicence = New Parameter.CReferLicence
            'PRD_BT000092 2009.07.24 Appended begin --------------------------------
            Me.myReferAuthority = REFERAUTHORITY_ON
            'PRD_BT000092 2009.07.24 Appended end ----------------------------------
        End Sub

        ''' <summary>
        ''' Returns a new key carrying this key's values. Text fields and the edit flag are assigned
        ''' directly. Each nested configuration is given the result of its own Copy method rather
        ''' than the same reference. The new instance first runs the full constructor, and every
        ''' value set there is then overwritten here, including ReferAuthority.
        ''' </summary>
        Public Function Copy() As CProgramKey
            ' Assigning to the function name sets the return value; the With block then fills that
            ' instance.
            Copy = New CProgramKey
            With Copy
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Each Copy call needs the nested object on this key to be non-Nothing.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
                .ScanConfiguration = Me.ScanConfiguration.Copy
                .PrintConfiguration = Me.PrintConfiguration.Copy
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                'PRD_BT000092 2009.07.24 Appended begin --------------------------------
                .ReferAuthority = Me.ReferAuthority
                'PRD_BT000092 2009.07.24 Appended end ----------------------------------
            End With
        End Function

        ''' <summary>
        ''' Compares this key member by member with another, stopping at the first difference.
        ''' Assigning False to the function name leaves the result False as the nesting unwinds, and
        ''' only the innermost branch returns True. objInfo and each compared member must be
        ''' non-Nothing, since every test calls Equals or ToLower on them. This overloads
        ''' Object.Equals rather than overriding it, so code that calls Object.Equals, such as
        ''' default collection lookups, does not use it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
            With objInfo
                ' Key number and name compare case-sensitively.
                If Me.KeyNo.Equals(.KeyNo) = False Then
                    Equals = False
                Else
                    If Me.Name.Equals(.Name) = False Then
                        Equals = False
                    Else
                        ' The enable settings compare after ToLower, so "True" and "true" count as
                        ' equal. Values stored through the Boolean properties are always "True" or
                        ' "False", but text set through the String properties may differ only in
                        ' case.
                        If Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then
                            Equals = False
                        Else
                            If Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then
                                Equals = False
                            Else
                                ' Nested settings are compared through their own Equals in the
                                ' order job, scan, print, send, fax, licence.
                                If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then
                                    Equals = False
                                Else
                                    If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then
                                        Equals = False
                                    Else
                                        If Me.PrintConfiguration.Equals(.PrintConfiguration) = False Then
                                            Equals = False
                                        Else
                                            If Me.SendConfiguration.Equals(.SendConfiguration) = False Then
                                                Equals = False
                                            Else
                                                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then
                                                    Equals = False
                                                Else
                                                    If Me.ReferLicence.Equals(.ReferLicence) = False Then
                                                        Equals = False
                                                    Else
                                                        ' Refer authority compares case-sensitively, unlike
                                                        ' the enable settings, so "on" and "On" differ here.
                                                        If Me.ReferAuthority.Equals(.ReferAuthority) = False Then
                                                            Equals = False
                                                        Else
                                                            ' Reached only when all eleven checks above have
                                                            ' passed.
                                                            Return True
                                                        End If 'PRD_BT000092 2009.07.27 Appended
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End With
        End Function

        ''' <summary>
        ''' Resets settings to defaults. With _DoInit True it also clears the key number and returns
        ''' the edit flag to NotRegistered. With False, as the constructor uses it, those two are
        ''' kept, so a key keeps its identity and state while its settings go back to defaults.
        ''' ReferLicence and ReferAuthority are left as they are in both cases. The nested objects
        ''' are reset in place, so they must already exist.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If (_DoInit = True) Then
                Me.myKeyNo = ""
                Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            Me.myName = ""
            ' VB converts the Boolean False assigned to this String field to "False", the form
            ' CBool reads back in IsEnableScanSetting.
            Me.myEnableScanSetting = False
            Me.myEnableCommunicationSetting = False
            ' Each nested object resets itself; this class does not know their default values.
            Me.myJobCommonConfiguration.SetDefault()
            Me.myScanConfiguration.SetDefault()
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myPrintConfiguration.SetDefault()
        End Sub
#End Region

#Region "methods ex"

        ''' <summary>
        ''' Display form of the key number, kept out of XML by XmlIgnore. A numeric key is
        ''' left-padded with zeros to three characters: "7" gives "007", "42" gives "042", and
        ''' "1234" stays "1234" because PadLeft never shortens a string. A non-numeric or empty key
        ''' gives "".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            'PRD_BT000024 2009.05.27 new
            Get
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Boolean view of the communication setting, kept out of XML. The getter applies CBool to
        ''' the stored text, so "True", "false" or a number such as "1" work, while "" or other text
        ''' raises InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields "True" or "False", so values written here always
                ' compare equal ignoring case in Equals.
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of the scan setting with the same CBool rules as
        ''' IsEnableCommunicationSetting. The setter always stores "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableScanSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' True for keys that are registered, or being added or changed (Registered, Appended,
        ''' Modified). False for Deleted and NotRegistered. Any other flag, such as OnError or
        ''' OnErrorDuplicate, matches no case, and the function returns its default value False.
        ''' </summary>
        Public Function IsEntry() As Boolean

            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                    Common.CEnumDefine.EEditFlag.Appended, _
                    Common.CEnumDefine.EEditFlag.Registered 'PRDBT000089 2009.07.22 add
                    Return True

                Case Common.CEnumDefine.EEditFlag.Deleted, _
                    Common.CEnumDefine.EEditFlag.NotRegistered
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' True for pending changes: Appended, Modified and Deleted. Registered counts as not
        ''' edited, and every other flag falls to Case Else.
        ''' </summary>
        Public Function IsEdited() As Boolean

            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                    Common.CEnumDefine.EEditFlag.Appended, _
                    Common.CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' True only for the two error states, OnError and OnErrorDuplicate.
        ''' </summary>
        Public Function IsError() As Boolean

            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' A key exists when it is an entry or is in an error state. Deleted and NotRegistered give
        ''' False, as does any flag neither function lists. VB Or evaluates both calls, but each
        ''' only reads myEditFlag, so the result is the same as with OrElse.
        ''' </summary>
        Public Function IsExist() As Boolean

            Return (Me.IsEntry Or Me.IsError)

        End Function

        ''' <summary>
        ''' Boolean view of myReferAuthority, kept out of XML. The getter is True only for the exact
        ''' text "On"; "", "on" or anything else reads as False. The setter writes only the two
        ''' constants, so a round trip through this property turns any stored text into "On" or
        ''' "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            'PRD_BT000092 2009.07.27 Appended begin --------------------------------
            Get
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
            'PRD_BT000092 2009.07.27 Appended end ----------------------------------
        End Property


        ''' <summary>
        ''' Maps the send mode text in the send configuration's address info to SendModeType.
        ''' Matching is exact and case-sensitive. "" maps to NotRegistered, and because VB string
        ''' comparison treats Nothing as "", a Nothing mode does too. Text that matches no case,
        ''' such as "email", leaves the function returning the enum's zero value.
        ''' </summary>
        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            Select Case Me.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return Common.CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return Common.CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return Common.CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return Common.CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return Common.CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return Common.CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return Common.CEnumDefine.SendModeType.None
                ' Empty text means no mode was set, which is kept apart from the explicit "None"
                ' above.
                Case ""
                    Return Common.CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    Return Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return Common.CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return Common.CEnumDefine.SendModeType.WebDav
            End Select
        End Function

        ''' <summary>
        ''' Maps the send group text to SendGroupType. Only exact "Scan" and "Fax" match; anything
        ''' else, including "" or a different case, gives DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            Select Case Me.SendConfiguration.SendGroup
                Case "Scan"
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' Derived only from WhatIsMySendGroup, so the same exact-match rule applies; "scan" gives
        ''' False.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True only when the send group text is exactly "Fax".
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Maps the network fax model text to TargetModelType. Only exact "Monochrome" and "Color"
        ''' match. Any other text returns the enum's zero value, because there is no Case Else.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            Select Case Me.FaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function
#End Region 'methods ex

#Region "PackageData"

        ''' <summary>
        ''' Column names of the package header, in output order. The name at position i labels the
        ''' path at position i in GetPackageDataRecord. A new column must be added to both lists at
        ''' the same index, or every later value shifts under the wrong heading.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once before the class is first used, so GetPackageHeader always sees a filled list.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            ' Header names are short labels, not property paths: "ProgramKeyNo" heads KeyNo, and
            ' "EMailTo" heads SendConfiguration.AddressInfo.EmailMode.ToInfo.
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
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")
            ' The SmimeData column travels in the main record. The certificate data itself goes
            ' out on its own line through GetSmimePackageDataRecord.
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
            ' The two enable settings come here, after the fax capability block, matching their
            ' place in strPaths rather than their order in the class.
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
            ' The WebDav columns follow the fax timer columns in both lists, away from the other
            ' send destinations near the start.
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
        End Sub

        ''' <summary>
        ''' Joins all header names with tabs and no trailing tab: names A, B and C give
        ''' "A&lt;tab&gt;B&lt;tab&gt;C". The loop stops at Count - 2 and the last name is appended
        ''' alone, which needs at least one name; the shared constructor always provides them.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim strHead As New System.Text.StringBuilder
            Dim i As Integer
            ' With n names this appends names 0 to n-2, each followed by a tab.
            For i = 0 To m_PackageDataName.Count - 2
                strHead.Append(m_PackageDataName(i) & vbTab)
            Next
            strHead.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return strHead.ToString
        End Function

        ''' <summary>
        ''' Builds one tab-separated line of values for this key, one value per dotted property
        ''' path, in the same order as the header names. Each path is passed with Me to
        ''' CDataUtility.GetValueByPath, and its result is appended. Tabs go between values but not
        ''' after the last one, so header and record have the same column count as long as the two
        ''' lists are the same length.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim str As String
            Dim strPaths() As String
            Dim strPackageData As New System.Text.StringBuilder
            Dim i As Integer
            ' Paths are relative to this object. For example,
            ' "SendConfiguration.AddressInfo.SendMode" names the same property WhatIsMySendMode
            ' reads. Renaming any property on these paths requires changing its string here.
            strPaths = New String() {"KeyNo", _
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
                                     "ScanConfiguration.OfficeOpenXml.OutputType"}
            ' One pass per path; i also decides whether a separator follows.
            For i = 0 To strPaths.Length - 1
                str = strPaths(i)
                strPackageData.Append(CDataUtility.GetValueByPath(Me, str))
                ' The tab is added after every value except the one at the last index, giving the
                ' same layout as GetPackageHeader.
                If i <> (strPaths.Length - 1) Then
                    strPackageData.Append(vbTab)
                End If
            Next
            Return strPackageData.ToString
        End Function
#End Region

#Region "SmimeData"
        ''' <summary>
        ''' Four fixed column names for the Smime line. GetSmimePackageDataRecord writes its values
        ''' in the same order.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>
        ''' Writes one Smime line: the literal type "ProgramKey", the key number, the size and the
        ''' converted certificate data, separated by tabs. The size is half the character length of
        ''' CertificationData, so 256 characters give 128. When CertificationData is Nothing, the
        ''' size stays 0 and Nothing is still passed to ConvertHexDataToMimeData.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim smimeCertSize As Integer = 0
            ' Read once, so the same value feeds both the size and the conversion.
            Dim certdata As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The / operator yields a Double, so Convert.ToInt32 turns the half length back
                ' into an Integer.
                smimeCertSize = Convert.ToInt32(certdata.Length / 2)
            End If
            ' Concatenating the Integer size with & writes it as decimal text.
            Return "ProgramKey" & vbTab & _
                    Me.KeyNo & vbTab & _
                      smimeCertSize & vbTab & _
                       CDataUtility.ConvertHexDataToMimeData(certdata)
        End Function

#End Region


    End Class

End Namespace
