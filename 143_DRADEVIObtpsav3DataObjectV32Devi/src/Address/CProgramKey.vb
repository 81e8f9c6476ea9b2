' Models a CProgramKey record: a key number, a name, an authority switch, two enable switches kept
' as Boolean text, five nested configurations (job-common, scan, print, send, fax) and a licence
' reference. The EEditFlag predicates sort a record into entry, edited and error states, and Copy
' and Equals pass through every nested object's own Copy and Equals. Boolean and enum views are
' derived from stored strings: the IsEnable* properties wrap string fields, and WhatIsMySendMode,
' WhatIsMySendGroup and WhatIsMyTargetModel read tokens held inside the send and fax
' configurations. The constructor creates all nested configurations before calling SetDefault,
' because SetDefault calls into four of them.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace Address
    ''' <summary>
    ''' XmlType qualifies serialized elements with this namespace. Every public read/write property
    ''' without XmlIgnore is written to the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Address")> _
    Public Class CProgramKey

        Private myKeyNo As String
        Private myName As String
        ''' <summary>
        ''' Holds REFERAUTHORITY_ON or REFERAUTHORITY_OFF. IsEnableReferAuthority reads any other
        ''' value as False.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Kept as the text of a Boolean ("True" or "False") so it serializes as a string.
        ''' IsEnableScanSetting converts in both directions.
        ''' </summary>
        Private myEnableScanSetting As String
        ''' <summary>
        ''' Stored the same way as myEnableScanSetting and wrapped by IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        Private myJobCommonConfiguration As CJobCommonConfiguration
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        Private myEditFlag As EEditFlag
        Private myReferLicence As CReferLicence

        ''' <summary>
        ''' Has the same value as the literal width 3 that DispKeyNo pads to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"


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

        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(ByVal Value As String)
                myReferAuthority = Value
            End Set
        End Property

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

        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As CJobCommonConfiguration)
                myJobCommonConfiguration = Value
            End Set
        End Property

        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal Value As CScanConfiguration)
                myScanConfiguration = Value
            End Set
        End Property

        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As CPrintConfiguration)
                myPrintConfiguration = Value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property


        ''' <summary>
        ''' The nested configurations must exist before SetDefault(False) runs, since it calls
        ''' SetDefault on them. SetDefault then replaces the empty enable strings set above. It does
        ''' not touch ReferLicence or ReferAuthority, so those are set afterwards, and every new key
        ''' starts with authority "On".
        ''' </summary>
        Public Sub New()
            myKeyNo = ""
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""
            myJobCommonConfiguration = New CJobCommonConfiguration
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            myEditFlag = EEditFlag.NotRegistered
            ' After this call Name is "" and both enable strings are "False", the text CStr gives
            ' for False, so the IsEnable* getters can parse them.
            SetDefault(False)
            myReferLicence = New CReferLicence
            myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' Copies every field, including EditFlag and ReferAuthority. Nested configurations and the
        ''' licence go through their own Copy, so the clone shares none of this object's nested
        ''' instances.
        ''' </summary>
        Public Function Copy() As CProgramKey
            Dim objClone As New CProgramKey

            With objClone
                .KeyNo = KeyNo
                .Name = Name
                .EditFlag = EditFlag
                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting
                .JobCommonConfiguration = JobCommonConfiguration.Copy
                .ScanConfiguration = ScanConfiguration.Copy
                .PrintConfiguration = PrintConfiguration.Copy
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy
                .ReferAuthority = ReferAuthority
            End With

            Return objClone

        End Function

        ''' <summary>
        ''' Checks content fields in order and returns on the first mismatch. EditFlag is not
        ''' compared. Strings use ordinal String.Equals, so an authority of "on" does not equal
        ''' "On".
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
            With objInfo
                If KeyNo.Equals(.KeyNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If EnableScanSetting.Equals(.EnableScanSetting) = False Then Return False
                If EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
                If ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If PrintConfiguration.Equals(.PrintConfiguration) = False Then Return False
                If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If ReferLicence.Equals(.ReferLicence) = False Then Return False
                If ReferAuthority.Equals(.ReferAuthority) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' With _DoInit True, KeyNo is also cleared and EditFlag returns to NotRegistered; with
        ''' False both are kept. The job-common, scan, send and fax configurations are reset in
        ''' place through their own SetDefault, so existing references to them stay valid.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            ' CStr(False) stores "False", which CBool in the IsEnable* getters turns back into
            ' False.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()


        End Sub

        ''' <summary>
        ''' XmlIgnore keeps this derived value out of the XML; only KeyNo is stored.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' Uses the same padding rule as the group record: "3" gives "003", while a
                ' non-numeric or empty number gives "".
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Only the string field is serialized. The getter parses it with CBool, and the setter
        ''' writes CStr(Value), so the field always reads back as "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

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
        ''' Returns True for Modified, Appended and Registered, the same set as CGroupAbbr.IsEntry.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified _
                    , EEditFlag.Appended _
                    , EEditFlag.Registered

                    Return True
                Case Else

            End Select
            Return False
        End Function

        ''' <summary>
        ''' Returns True for Modified, Appended and Deleted.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified _
                    , EEditFlag.Appended _
                    , EEditFlag.Deleted

                    Return True
                Case Else

            End Select
            Return False
        End Function

        ''' <summary>
        ''' Returns True for OnError and OnErrorDuplicate.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError _
                    , EEditFlag.OnErrorDuplicate
                    Return True
                Case Else

            End Select
            Return False
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both calls. NotRegistered and Deleted give False.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Only the exact string "On" reads as True; "Off", "" or any other text reads False. The
        ''' setter always writes one of the two constants.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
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
        End Property
        ''' <summary>
        ''' Reads the send-mode token from the send configuration's AddressInfo. An empty string
        ''' maps to NotRegistered and "None" maps to None, so an unset mode and an explicit none
        ''' stay distinct.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return SendModeType.Email
                Case "Ftp"
                    Return SendModeType.Ftp
                Case "Smb"
                    Return SendModeType.Smb
                Case "Fax"
                    Return SendModeType.Fax
                Case "Box"
                    Return SendModeType.Box
                Case "Ifax"
                    Return SendModeType.Ifax
                Case "Abbr"
                    Return SendModeType.Abbr
                Case "GroupAbbr"
                    Return SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return SendModeType.UniversalSend
                Case "None"
                    Return SendModeType.None
                Case ""
                    Return SendModeType.NotRegistered
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
        End Function
        Public Function WhatIsMySendGroup() As SendGroupType
            ' The group comes from SendConfiguration, not from a field of this class. Strings
            ' other than "Scan" and "Fax", including "", give DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' Checks WhatIsMySendGroup, so the result follows SendConfiguration.SendGroup.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            Select Case WhatIsMySendGroup()
                Case SendGroupType.Scan
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsSendGroupFax() As Boolean
            Select Case WhatIsMySendGroup()
                Case SendGroupType.Fax
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' The target model is taken from the fax configuration's NetworkFaxMode. Only "Monochrome"
        ''' and "Color" are mapped.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function
    End Class

End Namespace
