' Holds the settings of one program key for XML serialization under the type name ProgramKey. It
' keeps a key number, a name, a reference authority, two enable flags and nested job, scan, print,
' send and fax configuration objects. The enable flags and the reference authority are stored as
' text, and XmlIgnore'd Boolean properties convert to and from that text, so only the text form is
' serialized. The edit flag drives IsEntry, IsEdited, IsError and IsExist. For package export, the
' shared constructor builds a fixed list of column names once; GetPackageHeader turns it into a
' tab-separated header, and GetPackageDataRecord writes the values in the same column order.
' GetSmimePackageHeader and GetSmimePackageDataRecord do the same for certificate data, and a
' header and its records must be built with the same isVLAN value so the extra first column lines
' up.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.Parameter

Namespace Address
   ''' <summary>
   ''' Program key information Class
   ''' </summary>
   <XmlType(TypeName:="ProgramKey")> _
   Public Class CProgramKey

#Region "Consts"

      ''' <summary>Length as number for 3 byte.</summary>
      Public Const LENGTH_NUMBER As Integer = 3
      ''' <summary>Character string of "On" to refer.</summary>
      Public Const REFERAUTHORITY_ON As String = "On"
      ''' <summary>Character string of "Off" to refer.</summary>
      Public Const REFERAUTHORITY_OFF As String = "Off"

#End Region

#Region "Property"

      ''' <summary>
      ''' Starts as an empty string, which DispKeyNo turns into "" because it is not numeric.
      ''' SetDefault(True) resets it to this value; SetDefault(False) leaves it as it is.
      ''' </summary>
      Private myKeyNo As String = ""
      ''' <summary>Set or get a key number.</summary>
      Public Property KeyNo() As String
         Get
            Return Me.myKeyNo
         End Get
         Set(ByVal Value As String)
            ' No validation happens here; DispKeyNo pads the value only when it is numeric and
            ' otherwise displays nothing.
            Me.myKeyNo = Value
         End Set
      End Property
      ''' <summary>
      ''' Empty by default and reset to empty by every SetDefault call, whatever its argument.
      ''' </summary>
      Private myName As String = ""
      ''' <summary>Set or get Program name.</summary>
      Public Property Name() As String
         Get
            Return Me.myName
         End Get
         Set(ByVal Value As String)
            Me.myName = Value
         End Set
      End Property
      ''' <summary>
      ''' Has no initializer; the constructor sets it to REFERAUTHORITY_ON. SetDefault does not
      ''' touch it, so a reset keeps the current authority.
      ''' </summary>
      Private myReferAuthority As String
      ''' <summary>Set or get reference permission type of Program.(Character string.)</summary>
      Public Property ReferAuthority() As String
         Get
            Return Me.myReferAuthority
         End Get
         Set(ByVal Value As String)
            ' Any text is accepted here, but IsEnableReferAuthority reports True only for the
            ' exact text "On".
            Me.myReferAuthority = Value
         End Set
      End Property
      ''' <summary>
      ''' The serialized text form of the scan flag. SetDefault stores the Boolean False here, which
      ''' becomes the text "False" through implicit conversion.
      ''' </summary>
      Private myEnableScanSetting As String = ""
      ''' <summary> set or get scan setting of ProgramKey is valid or invalid. (Character string.) </summary>
      Public Property EnableScanSetting() As String
         Get
            Return Me.myEnableScanSetting
         End Get
         Set(ByVal Value As String)
            Me.myEnableScanSetting = Value
         End Set
      End Property
      ''' <summary> set or get scan setting of ProgramKey is valid or invalid. </summary>
      <XmlIgnore()> _
      Public Property IsEnableScanSetting() As Boolean
         Get
            ' CBool parses the stored text. For example, "False" gives False and "true" gives
            ' True, because the Boolean parse ignores case.
            Return CBool(Me.myEnableScanSetting)
         End Get
         Set(ByVal Value As Boolean)
            ' Assigning a Boolean to the String field converts it implicitly, so True is stored as
            ' "True" and False as "False". This case difference is why Equals compares the flag
            ' text in lower case.
            Me.myEnableScanSetting = Value
         End Set
      End Property
      ''' <summary>
      ''' The text form of the communication flag. Like the scan flag, it is empty at construction
      ''' until SetDefault stores "False".
      ''' </summary>
      Private myEnableCommunicationSetting As String = ""
      ''' <summary> set or get Validity of Communication settings. (Character string.) </summary>
      Public Property EnableCommunicationSetting() As String
         Get
            Return Me.myEnableCommunicationSetting
         End Get
         Set(ByVal Value As String)
            Me.myEnableCommunicationSetting = Value
         End Set
      End Property
      ''' <summary> set or get Validity of Communication settings. </summary>
      <XmlIgnore()> _
      Public Property IsEnableCommunicationSetting() As Boolean
         Get
            ' Parses the stored text in the same way as IsEnableScanSetting; the setter below
            ' writes "True" or "False".
            Return CBool(Me.myEnableCommunicationSetting)
         End Get
         Set(ByVal Value As Boolean)
            Me.myEnableCommunicationSetting = Value
         End Set
      End Property
      ''' <summary>
      ''' Created together with the instance so that SetDefault, Copy and Equals can call into it
      ''' without a null check. SetDefault therefore depends on these initializers having already
      ''' run.
      ''' </summary>
      Private myJobCommonConfiguration As CJobCommonConfiguration = New CJobCommonConfiguration
      Public Property JobCommonConfiguration() As CJobCommonConfiguration
         Get
            Return myJobCommonConfiguration
         End Get
         Set(ByVal value As CJobCommonConfiguration)
            ' Replacing the whole object with the setter means later SetDefault calls act on the
            ' new object; the setter itself makes no copy.
            myJobCommonConfiguration = value
         End Set
      End Property
      ''' <summary>
      ''' Created here for the same reason as the job configuration. WhatIsMySendGroup and the
      ''' export paths starting with "ScanConfiguration." read through this object.
      ''' </summary>
      Private myScanConfiguration As CScanConfiguration = New CScanConfiguration
      Public Property ScanConfiguration() As CScanConfiguration
         Get
            Return myScanConfiguration
         End Get
         Set(value As CScanConfiguration)
            myScanConfiguration = value
         End Set
      End Property
      ''' <summary>
      ''' Created at construction; the export paths starting with
      ''' "PrintConfiguration.TextPrintInfo." read the stamp settings from it.
      ''' </summary>
      Private myPrintConfiguration As CPrintConfiguration = New CPrintConfiguration
      Public Property PrintConfiguration() As CPrintConfiguration
         Get
            Return myPrintConfiguration
         End Get
         Set(value As CPrintConfiguration)
            myPrintConfiguration = value
         End Set
      End Property
      ''' <summary>
      ''' Created at construction. WhatIsMySendMode and WhatIsMySendGroup read AddressInfo.SendMode
      ''' and SendGroup from it, and GetSmimePackageDataRecord reads AddressInfo.CertificationData.
      ''' </summary>
      Private mySendConfiguration As CSendConfiguration = New CSendConfiguration
      Public Property SendConfiguration() As CSendConfiguration
         Get
            Return mySendConfiguration
         End Get
         Set(value As CSendConfiguration)
            mySendConfiguration = value
         End Set
      End Property
      ''' <summary>
      ''' Created at construction. WhatIsMyTargetModel reads NetworkFaxMode.Model from it, and many
      ''' export columns read its FaxCommonMode, IfaxMode and FaxSendMode branches.
      ''' </summary>
      Private myFaxConfiguration As CFaxConfiguration = New CFaxConfiguration
      Public Property FaxConfiguration() As CFaxConfiguration
         Get
            Return myFaxConfiguration
         End Get
         Set(value As CFaxConfiguration)
            myFaxConfiguration = value
         End Set
      End Property
      ''' <summary>
      ''' Starts as NotRegistered, for which IsEntry, IsEdited, IsError and IsExist all return
      ''' False. Only SetDefault(True) resets it to this value.
      ''' </summary>
      Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
      Public Property EditFlag() As CEnumDefine.EEditFlag
         Get
            Return Me.myEditFlag
         End Get
         Set(ByVal Value As CEnumDefine.EEditFlag)
            Me.myEditFlag = Value
         End Set
      End Property
      ''' <summary>
      ''' Has no initializer; the constructor creates it after SetDefault runs, because SetDefault
      ''' never touches it.
      ''' </summary>
      Private myReferLicence As CReferLicence
      Public Property ReferLicence() As CReferLicence
         Get
            Return myReferLicence
         End Get
         Set(ByVal Value As CReferLicence)
            myReferLicence = Value
         End Set
      End Property

#End Region

#Region "Constructor"

      ''' <summary>
      ''' Constructor
      ''' </summary>
      Sub New()
         ' Runs after the field initializers, so the nested configuration objects already exist
         ' when their SetDefault methods are called. Passing False keeps the initial KeyNo "" and
         ' EditFlag NotRegistered. It also stores "False" in both enable flags, so the Boolean
         ' views parse cleanly from the start.
         Me.SetDefault(False)
         myReferLicence = New CReferLicence
         ' Set after SetDefault so that a new key always starts with reference authority "On",
         ' which IsEnableReferAuthority reports as True.
         myReferAuthority = REFERAUTHORITY_ON
      End Sub

#End Region

#Region "Method"

      ''' <summary>
      ''' Duplication
      ''' </summary>
      ''' <returns>Duplicated instance.</returns>
      Public Function Copy() As CProgramKey
         ' The constructor has already filled in every default, so every member written below
         ' replaces a value the new instance already had.
         Dim oCopyObj As New CProgramKey
         With oCopyObj
            .KeyNo = Me.KeyNo
            .Name = Me.Name
            ' The copy keeps the edit state, so IsEntry, IsEdited and IsError give the same
            ' answers on the copy as on the source.
            .EditFlag = Me.EditFlag
            .EnableScanSetting = EnableScanSetting
            .EnableCommunicationSetting = EnableCommunicationSetting
            ' Each nested object goes through its own Copy instead of having its reference
            ' assigned.
            .JobCommonConfiguration = JobCommonConfiguration.Copy()
            .ScanConfiguration = ScanConfiguration.Copy()
            .PrintConfiguration = PrintConfiguration.Copy()
            .SendConfiguration = SendConfiguration.Copy()
            .FaxConfiguration = FaxConfiguration.Copy()
            ' ReferLicence is not guarded; Copy assumes it is set, as the constructor leaves it.
            .ReferLicence = Me.ReferLicence.Copy
            .ReferAuthority = Me.ReferAuthority
         End With
         Copy = oCopyObj
      End Function

      ''' <summary>
      ''' check contents are identical.
      ''' </summary>
      ''' <param name="objInfo">Checking target</param>
      ''' <returns>True(identical) or False(not identical)</returns>
      Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
         ' objInfo must not be Nothing, because the first member access would fail. The checks run
         ' in order and stop at the first difference, returning False.
         With objInfo
            ' KeyNo and Name are compared case-sensitively with String.Equals, so "Key" and "key"
            ' differ.
            If Me.KeyNo.Equals(.KeyNo) = False Then
               Return False
            End If
            If Me.Name.Equals(.Name) = False Then
               Return False
            End If
            ' The flags are compared in lower case, so a stored "True" from the Boolean setter
            ' matches a "true" read from elsewhere.
            If Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then
               Return False
            End If
            If Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then
               Return False
            End If
            ' Each nested configuration decides equality through its own Equals method.
            If Not JobCommonConfiguration.Equals(.JobCommonConfiguration) Then
               Return False
            End If
            If Not ScanConfiguration.Equals(.ScanConfiguration) Then
               Return False
            End If
            If Not PrintConfiguration.Equals(.PrintConfiguration) Then
               Return False
            End If
            If Not SendConfiguration.Equals(.SendConfiguration) Then
               Return False
            End If
            If Not FaxConfiguration.Equals(.FaxConfiguration) Then
               Return False
            End If
            If ReferLicence.Equals(.ReferLicence) = False Then
               Return False
            End If
            ' ReferAuthority is compared case-sensitively. EditFlag is not part of the comparison
            ' at all, so a key that is being edited equals an unedited copy with the same content.
            If Me.ReferAuthority.Equals(.ReferAuthority) = False Then
               Return False
            End If
         End With

         ' Reached only when every member above matched.
         Return True
      End Function

      ''' <summary>
      ''' Set default.
      ''' </summary>
      ''' <param name="_DoInit">If do Init edit status flag.</param>
      Public Sub SetDefault(ByVal _DoInit As Boolean)
         ' Only a full reset clears the key's identity and edit state; with False, the key number
         ' and the registration status survive while the content is cleared.
         If _DoInit = True Then
            myKeyNo = ""
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
         End If
         myName = ""
         ' The Boolean False becomes the text "False" here, which the IsEnable... properties parse
         ' back to False.
         myEnableScanSetting = False
         myEnableCommunicationSetting = False
         ' The nested defaults are reset in place on the existing objects, so references already
         ' handed out still see the reset values. ReferLicence and ReferAuthority are left
         ' unchanged.
         myJobCommonConfiguration.SetDefault()
         myScanConfiguration.SetDefault()
         mySendConfiguration.SetDefault()
         myFaxConfiguration.SetDefault()
         myPrintConfiguration.SetDefault()
      End Sub

      ''' <summary>
      ''' Get a display key number ( 0 fill to three digit ).
      ''' </summary>
      ''' <value>Key number string is 0 fill to three digit.</value>
      <XmlIgnore()> _
      Public ReadOnly Property DispKeyNo() As String
         Get
            ' IsNumeric guards the padding. For example, "5" becomes "005", "1234" stays "1234"
            ' because PadLeft never shortens text, and "" or "A1" gives "".
            If IsNumeric(myKeyNo) Then
               Return myKeyNo.PadLeft(CProgramKey.LENGTH_NUMBER, "0"c)
            Else
               Return ""
            End If
         End Get
      End Property

      ''' <summary>
      ''' Return True if it is Registration or "Registering".
      ''' </summary>
      ''' <returns>Registration is True.</returns>
      Public Function IsEntry() As Boolean
         ' True for Entry, Editing and Registered. NotRegistered, Deleting, ReadError and
         ' WriteError return False.
         Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Entry, CEnumDefine.EEditFlag.Editing, CEnumDefine.EEditFlag.Registered
               Return True
            Case Else
               Return False
         End Select
      End Function

      ''' <summary>
      ''' Return True if it is Registration or "Editing".
      ''' </summary>
      ''' <returns>Registration or editing is True.</returns>
      Public Function IsEdited() As Boolean
         ' True for Entry, Editing and Deleting, which are the states with pending changes.
         ' Registered returns False, so a key can count as an entry without counting as edited.
         Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Entry, CEnumDefine.EEditFlag.Editing, CEnumDefine.EEditFlag.Deleting
               Return True
            Case Else
               Return False
         End Select
      End Function

      ''' <summary>
      ''' Read error or write error.
      ''' </summary>
      ''' <returns>It is an error True.</returns>
      Public Function IsError() As Boolean
         ' Only the two error states count; every other flag returns False.
         Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.ReadError, CEnumDefine.EEditFlag.WriteError
               Return True
            Case Else
               Return False
         End Select
      End Function

      ''' <summary>
      ''' Check the existence of ProgramKey.
      ''' </summary>
      ''' <returns>If it exist True.</returns>
      Public Function IsExist() As Boolean

         ' Or evaluates both calls, which is harmless because neither has side effects.
         ' NotRegistered and Deleting are the flags that make a key count as absent here, while
         ' read and write errors still count as existing.
         Return Me.IsEntry() Or Me.IsError()
      End Function

      ''' <summary> Whether Refer setting is valid or not. </summary>
      <XmlIgnore()> _
      Public Property IsEnableReferAuthority() As Boolean
         Get
            ' Only the exact text "On" returns True; "on", "Off", "" and Nothing all return False.
            If Me.myReferAuthority = CProgramKey.REFERAUTHORITY_ON Then
               Return True
            Else
               Return False
            End If
         End Get
         Set(ByVal Value As Boolean)
            ' Writes only the two constants, so any value set through this property round-trips
            ' exactly.
            If Value = True Then
               Me.myReferAuthority = CProgramKey.REFERAUTHORITY_ON
            Else
               Me.myReferAuthority = CProgramKey.REFERAUTHORITY_OFF
            End If
         End Set
      End Property

      ''' <summary>
      ''' Get the send mode of ProgramKey.
      ''' </summary>
      ''' <returns>Send mode type.</returns>
      Public Function WhatIsMySendMode() As CEnumDefine.SendModeType

         ' Maps the send mode text to the enum. An empty string means NotRegistered, which is
         ' different from the explicit "None". Any text not listed here reaches End Function
         ' without a Return, which yields the enum type's default value.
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
      ''' Get the send group of ProgramKey.
      ''' </summary>
      ''' <returns>Send group type.</returns>
      Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType

         ' Only "Scan" and "Fax" are recognized. Everything else, including an empty string, falls
         ' through to DoNotCare below.
         Select Case mySendConfiguration.SendGroup
            Case "Scan"
               Return CEnumDefine.SendGroupType.Scan
            Case "Fax"
               Return CEnumDefine.SendGroupType.Fax
         End Select
         Return CEnumDefine.SendGroupType.DoNotCare

      End Function

      ''' <summary>
      ''' Is SendMode Scan?
      ''' </summary>
      ''' <returns>True or False</returns>
      Public Function IsSendGroupScan() As Boolean
         ' Goes through WhatIsMySendGroup, so any group text other than "Scan" gives False.
         If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
            Return True
         Else
            Return False
         End If
      End Function

      ''' <summary>
      ''' Is SendMode Fax?
      ''' </summary>
      ''' <returns>True or False</returns>
      Public Function IsSendGroupFax() As Boolean
         ' Like IsSendGroupScan, but for the "Fax" group.
         If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
            Return True
         Else
            Return False
         End If
      End Function

      ''' <summary>
      ''' Get the network fax target model of ProgramKey.
      ''' </summary>
      ''' <returns>Target model type.</returns>
      Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
         ' "Monochrome" and "Color" are the only mapped values. Any other text reaches End
         ' Function without a Return, which yields the enum type's default value.
         Select Case myFaxConfiguration.NetworkFaxMode.Model
            Case "Monochrome"
               Return CEnumDefine.TargetModelType.Monochrome
            Case "Color"
               Return CEnumDefine.TargetModelType.Color
         End Select

      End Function

#End Region

#Region " Package Export Top [Program Key] "

      ''' <summary>
      ''' The ordered list of export column names, shared by all instances and filled once by the
      ''' shared constructor. Its order must match the property path array in GetPackageDataRecord
      ''' position by position.
      ''' </summary>
      Private Shared m_PackageDataName As StringCollection

      ''' <summary>
      ''' Runs once, before the first use of the class, so GetPackageHeader always sees the full
      ''' list. The trailing numbers are the 1-based column positions, 176 in total.
      ''' </summary>
      Shared Sub New()
         CProgramKey.m_PackageDataName = New StringCollection
         ' Column 1 is paired with KeyNo in GetPackageDataRecord. To add a column, put its name
         ' here and its property path at the same position in GetPackageDataRecord.
         m_PackageDataName.Add("ProgramKeyNo")                                     '1	
         m_PackageDataName.Add("Name")                                             '2	
         m_PackageDataName.Add("SendGroup")        'New                            '3	
         m_PackageDataName.Add("SendMode")                                         '4	
         m_PackageDataName.Add("UseReferLicence")                                  '5	
         m_PackageDataName.Add("ReferPossibleLevel")                               '6	
         m_PackageDataName.Add("ReferGroupNo")                                     '7	
         m_PackageDataName.Add("EMailTo")                                          '8	
         m_PackageDataName.Add("FTPUser")                                          '9	
         m_PackageDataName.Add("FTPPassword")                                      '10	
         m_PackageDataName.Add("FTPFolder")                                        '11	
         m_PackageDataName.Add("FTPAddress")                                       '12	
         m_PackageDataName.Add("FTPPortNo")                                        '13	
         m_PackageDataName.Add("FTPProxy")                                         '14	
         m_PackageDataName.Add("FTPAnonymous")                                     '15	
         m_PackageDataName.Add("FTPPassive")                                       '16	
         m_PackageDataName.Add("SMBHost")                                          '17	
         m_PackageDataName.Add("SMBUser")                                          '18	
         m_PackageDataName.Add("SMBPassword")                                      '19	
         m_PackageDataName.Add("SMBFolder")                                        '20	
         m_PackageDataName.Add("BoxName")                                          '21	
         m_PackageDataName.Add("BoxID")                                            '22	
         m_PackageDataName.Add("FaxPhoneNumber")                                   '23	
         m_PackageDataName.Add("IfaxTo")                                           '24	
         m_PackageDataName.Add("SipFaxPhoneNumber")                                '25	
         m_PackageDataName.Add("IPAddressFaxHost")                                 '26	
         ' This column name contains a space, which is written into the header as it stands.
         m_PackageDataName.Add("IPAddressFax PortNo")                              '27	
         m_PackageDataName.Add("AbbrNo")                                           '28	
         m_PackageDataName.Add("GroupAbbrNo")                                      '29	
         m_PackageDataName.Add("SmimeData")        'New                            '30	
         m_PackageDataName.Add("FaxCapability")                                    '31    
         m_PackageDataName.Add("FaxCommLineAuto")                                  '32	
         m_PackageDataName.Add("FaxCommLineLine")                                  '33	
         m_PackageDataName.Add("FaxOverseas")                                      '34	
         m_PackageDataName.Add("FaxECM")                                           '35	
         m_PackageDataName.Add("FaxV34Modem")                                      '36	
         m_PackageDataName.Add("FaxCheck")                                         '37	
         m_PackageDataName.Add("NetworkFaxModel")                                  '38	
         m_PackageDataName.Add("IfaxCapability")                                   '39	
         m_PackageDataName.Add("Resol200_100")                                     '40	
         m_PackageDataName.Add("Resol200_200")                                     '41	
         m_PackageDataName.Add("Resol400_400")                                     '42	
         m_PackageDataName.Add("Resol600_600")                                     '43	
         m_PackageDataName.Add("FaxOriginalWidth1")                                '44	
         m_PackageDataName.Add("FaxOriginalWidth2")                                '45	
         m_PackageDataName.Add("FaxOriginalWidth3")                                '46	
         m_PackageDataName.Add("Compression_Mh")                                   '47	
         m_PackageDataName.Add("Compression_Mr")                                   '48	
         m_PackageDataName.Add("Compression_Mmr")                                  '49	
         m_PackageDataName.Add("EnableScanSetting")                                '50	
         m_PackageDataName.Add("EnableCommunicationSetting")                       '51	
         m_PackageDataName.Add("JobName")                                          '52	
         m_PackageDataName.Add("ColorInfoAuto")                                    '53	
         m_PackageDataName.Add("ColorInfoMode")                                    '54	
         m_PackageDataName.Add("AutoExpo")                                         '55	
         m_PackageDataName.Add("Brightness")                                       '56	
         m_PackageDataName.Add("Density")                                          '57	
         m_PackageDataName.Add("MonochromeDensity")                                '58	
         m_PackageDataName.Add("BackGroundDensity")                                '59	
         m_PackageDataName.Add("DuplexMode")                                       '60	
         m_PackageDataName.Add("CoverAndDuplex")                                   '61	
         m_PackageDataName.Add("DividedReading")                                   '62	
         m_PackageDataName.Add("Thick")                                            '63	
         m_PackageDataName.Add("NoImageAreaErase")                                 '64	
         m_PackageDataName.Add("FullRangeImage")                                   '65	
         m_PackageDataName.Add("DoneStamp")                                        '66	
         m_PackageDataName.Add("OriginalOrientation")                              '67	
         m_PackageDataName.Add("OriginalImage")                                    '68	
         m_PackageDataName.Add("OriginalSize_Auto")                                '69	
         m_PackageDataName.Add("OriginalSize_SizeCode")                            '70	
         m_PackageDataName.Add("OriginalSize_Dimension_X")                         '71	
         m_PackageDataName.Add("OriginalSize_Dimension_Y")                         '72	
         m_PackageDataName.Add("OriginalSize_FeedDirection")                       '73	
         m_PackageDataName.Add("SpecialOriginModeType")    'New                    '74	
         m_PackageDataName.Add("Resolution")                                       '75	
         m_PackageDataName.Add("FileFormat")                                       '76	
         m_PackageDataName.Add("PdfMergeType")                                     '77	
         m_PackageDataName.Add("OutputPageMode")                                   '78	
         m_PackageDataName.Add("Zoom_Auto")                                        '79	
         m_PackageDataName.Add("Zoom_X")                                           '80	
         m_PackageDataName.Add("Zoom_Y")                                           '81	
         m_PackageDataName.Add("OriginalErase_FrameErase")                         '82	
         m_PackageDataName.Add("OriginalErase_Center")                             '83	
         m_PackageDataName.Add("OriginalErase_Top")                                '84	
         m_PackageDataName.Add("OriginalErase_Bottom")                             '85	
         m_PackageDataName.Add("OriginalErase_Right")                              '86	
         m_PackageDataName.Add("OriginalErase_Left")                               '87    
         m_PackageDataName.Add("Bind_Auto")                                        '88	
         m_PackageDataName.Add("Bind_Direction")                                   '89	
         m_PackageDataName.Add("BookCopy_Enable")                                  '90	
         m_PackageDataName.Add("BookCopy_BookCopyType")                            '91	
         m_PackageDataName.Add("BookCopy_Bind")                                    '92	
         m_PackageDataName.Add("Stamp_Enable")                                     '93	
         m_PackageDataName.Add("Stamp_Only1stPage")                                '94	
         m_PackageDataName.Add("Stamp_TypeSelect")                                 '95	
         m_PackageDataName.Add("Stamp_Type")                                       '96	
         m_PackageDataName.Add("Stamp_DownloadFileID")                             '97	
         m_PackageDataName.Add("Stamp_Position")                                   '98	
         m_PackageDataName.Add("Stamp_Horizontal_Enable")                          '99	
         m_PackageDataName.Add("Stamp_Horizontal_Direction")                       '100	
         m_PackageDataName.Add("Stamp_Horizontal_Value")                           '101	
         m_PackageDataName.Add("Stamp_Vertical_Enable")                            '102	
         m_PackageDataName.Add("Stamp_Vertical_Direction")                         '103	
         m_PackageDataName.Add("Stamp_Vertical_Value")                             '104	
         m_PackageDataName.Add("Stamp_CharacterSize")                              '105	
         m_PackageDataName.Add("Stamp_Color")                                      '106	
         m_PackageDataName.Add("DateStamp_Enable")                                 '107	
         m_PackageDataName.Add("DateStamp_Only1stPage")                            '108	
         m_PackageDataName.Add("DateStamp_DateType")                               '109	
         m_PackageDataName.Add("DateStamp_TimeType")                               '110	
         m_PackageDataName.Add("DateStamp_CharacterPoint")                         '111	
         m_PackageDataName.Add("DateStamp_Position")                               '112	
         m_PackageDataName.Add("DateStamp_Horizontal_Enable")                      '113	
         m_PackageDataName.Add("DateStamp_Horizontal_Direction")                   '114	
         m_PackageDataName.Add("DateStamp_Horizontal_Value")                       '115	
         m_PackageDataName.Add("DateStamp_Vertical_Enable")                        '116	
         m_PackageDataName.Add("DateStamp_Vertical_Direction")                     '117	
         m_PackageDataName.Add("DateStamp_Vertical_Value")                         '118	
         m_PackageDataName.Add("DateStamp_Color")                                  '119	
         m_PackageDataName.Add("PageStamp_Enable")                                 '120	
         m_PackageDataName.Add("PageStamp_Type")                                   '121	
         m_PackageDataName.Add("PageStamp_StartPage")                              '122	
         m_PackageDataName.Add("PageStamp_StartChapter")                           '123	
         m_PackageDataName.Add("PageStamp_Position")                               '124	
         m_PackageDataName.Add("PageStamp_Horizontal_Enable")                      '125	
         m_PackageDataName.Add("PageStamp_Horizontal_Direction")                   '126	
         m_PackageDataName.Add("PageStamp_Horizontal_Value")                       '127	
         m_PackageDataName.Add("PageStamp_Vertical_Enable")                        '128	
         m_PackageDataName.Add("PageStamp_Vertical_Direction")                     '129	
         m_PackageDataName.Add("PageStamp_Vertical_Value")                         '130	
         m_PackageDataName.Add("PageStamp_Color")                                  '131	
         m_PackageDataName.Add("PageStamp_CharacterPoint")                         '132	
         m_PackageDataName.Add("HeaderFooterStamp_Enable")                         '133	
         m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")                 '134	
         m_PackageDataName.Add("Notification")                                     '135	
         m_PackageDataName.Add("EmailModeTo")                                      '136	
         m_PackageDataName.Add("EmailInfoSubjectNo")                               '137	
         m_PackageDataName.Add("EmailInfoContentsNo")                              '138	
         m_PackageDataName.Add("Fcode")                                            '139	
         m_PackageDataName.Add("TxSUB")                                            '140	
         m_PackageDataName.Add("PasswordSend")                                     '141	
         m_PackageDataName.Add("TxPWD")                                            '142	
         m_PackageDataName.Add("Timer_Enable")                                     '143	
         m_PackageDataName.Add("TimeAccessValue_Hour")                             '144	
         m_PackageDataName.Add("TimeAccessValue_Minute")                           '145	
         m_PackageDataName.Add("WebDavUser")                                       '146
         m_PackageDataName.Add("WebDavPassword")                                   '147	
         m_PackageDataName.Add("WebDavFolder")                                     '148	
         m_PackageDataName.Add("WebDavAddress")                                    '149	
         m_PackageDataName.Add("WebDavPortNo")                                     '150	
         m_PackageDataName.Add("WebDavProxy")                                      '151	
         m_PackageDataName.Add("WebDavSsl")                                        '152	
         m_PackageDataName.Add("Compression_JpegColor")      'New                  '153	
         m_PackageDataName.Add("Compression_JpegGray")       'New                  '154	
         m_PackageDataName.Add("GroundAdjustmentMode")       'New                  '155	
         m_PackageDataName.Add("PageUnit")       'New                              '156	
         m_PackageDataName.Add("DateStamp_CharacterType")        'New              '157	
         m_PackageDataName.Add("PageStamp_CharacterType")        'New              '158
         m_PackageDataName.Add("SearchablePdf_Enable")       'New                  '159
         m_PackageDataName.Add("SearchablePdf_SelectLanguage")       'New          '160 
         m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")       'New '161
         m_PackageDataName.Add("OutlinePdf")     'New                              '162
         m_PackageDataName.Add("EmailInfoAttachmentFileSetting")     'New          '163
         m_PackageDataName.Add("PDF_A")      'New                                  '164
         m_PackageDataName.Add("LinearizedPdf")      'New                          '165
         m_PackageDataName.Add("OfficeOpenXml_OcrEnable")        'New              '166
         m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")       'New          '167
         m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")       'New '168
         m_PackageDataName.Add("WhitePaperRemoval")      'New                      '169
         m_PackageDataName.Add("FaxResolution")      'New                          '170
         m_PackageDataName.Add("ThinPaperOriginMode")        'New                  '171
         m_PackageDataName.Add("DespeckleOriginMode")        'New                  '172  
         m_PackageDataName.Add("SearchablePdfAutoFileName")      'New              '173
         m_PackageDataName.Add("OfficeOpenXml_OutputType")       'New              '174
         m_PackageDataName.Add("SignatureSetting_Signature")         'New          '175
         m_PackageDataName.Add("SignatureSetting_EncryptionLevel")       'New      '176
      End Sub

      ''' <summary>
      ''' Joins the column names with tabs and puts no tab after the last name. With 176 names this
      ''' gives 175 tabs, and with isVLAN an extra "NetworkType" column gives 177 columns and 176
      ''' tabs.
      ''' </summary>
      Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
         Dim sTmpBuf As New StringBuilder

         If isVLAN = True Then
            ' This leading column pairs with the "NW2" value written by GetPackageDataRecord when
            ' it is given the same isVLAN value.
            sTmpBuf.Append("NetworkType" & vbTab)
         End If

         ' The loop stops one element early, so only the last name, appended after the loop, goes
         ' without a trailing tab.
         For iCnt As Integer = 0 To (CProgramKey.m_PackageDataName.Count - 2)
            sTmpBuf.Append(CProgramKey.m_PackageDataName(iCnt) & vbTab)
         Next

         'Add Last One
         sTmpBuf.Append(CProgramKey.m_PackageDataName(CProgramKey.m_PackageDataName.Count - 1))


         Return sTmpBuf.ToString()
      End Function

      ''' <summary>
      ''' Builds one tab-separated row whose values follow the header columns in the same order.
      ''' Each entry is a dotted property path that starts from this instance. For example, position
      ''' 4, "SendConfiguration.AddressInfo.SendMode", fills the SendMode column.
      ''' </summary>
      Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
         Dim sTmpBuf As New StringBuilder
         Dim lPropertyName As String() = New String() { _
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
                              "ScanConfiguration.SignatureSetting.EncryptionLevel"}

         ' The constant "NW2" fills the NetworkType column that GetPackageHeader adds for the same
         ' isVLAN value.
         If isVLAN = True Then
            sTmpBuf.Append("NW2" & vbTab)
         End If

         ' Appends whatever CDataUtility.GetValueByPath yields for each path, in array order.
         For iCnt As Integer = 0 To lPropertyName.Length - 1
            Dim sPropertyName As String = lPropertyName(iCnt)
            sTmpBuf.Append(CDataUtility.GetValueByPath(Me, sPropertyName))
            ' A tab goes between values but not after the last one, which mirrors GetPackageHeader
            ' so that header and row have the same number of fields.
            If iCnt <> lPropertyName.Length - 1 Then
               sTmpBuf.Append(vbTab)
            End If
         Next

         Return sTmpBuf.ToString()
      End Function

      ''' <summary>
      ''' A fixed header for the certificate export with four columns, or five when isVLAN adds
      ''' NetworkType. It matches the field order of GetSmimePackageDataRecord.
      ''' </summary>
      Public Shared Function GetSmimePackageHeader(Optional ByVal isVLAN As Boolean = False) As String
         If isVLAN = True Then
            Return "NetworkType" & vbTab & "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
         Else
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
         End If
      End Function

      ''' <summary>
      ''' Writes one certificate row: the address type "ProgramKey", the key number, the certificate
      ''' size and the converted certificate data.
      ''' </summary>
      Public Function GetSmimePackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
         Dim iCertSize As Integer = 0
         Dim sCertData As String = SendConfiguration.AddressInfo.CertificationData
         ' With no certificate data the size stays 0, and the Nothing value is still passed to the
         ' conversion below.
         If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
            ' Treats the data as two text characters per byte, so a 10-character string gives a
            ' size of 5. Convert.ToInt32 rounds a half to the even number, so a length of 7 gives
            ' 3.5, which becomes 4.
            iCertSize = Convert.ToInt32(sCertData.Length / 2)
         End If

         If isVLAN = True Then
            ' The "NW2" prefix keeps the row aligned with the NetworkType column of the isVLAN
            ' header.
            Return "NW2" & vbTab & "ProgramKey" & vbTab & KeyNo & vbTab & iCertSize & vbTab & CDataUtility.ConvertHexDataToMimeData(sCertData)
         Else
            Return "ProgramKey" & vbTab & KeyNo & vbTab & iCertSize & vbTab & CDataUtility.ConvertHexDataToMimeData(sCertData)
         End If

      End Function

#End Region

   End Class
End Namespace
