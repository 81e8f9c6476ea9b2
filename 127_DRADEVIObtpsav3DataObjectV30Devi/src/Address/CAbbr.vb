' Holds one address entry as XML-serializable data. The entry has a number, a name, a search key,
' a WellUse flag kept as text, and nested send, fax and licence parameter objects. Copy and
' SetDefault walk the same members, and each nested object is copied or reset through its own Copy
' or SetDefault. The edit flag is the entry's registration state, and the IsEntry, IsEdited,
' IsError and IsExist checks read only that flag. The WhatIs... functions turn string settings
' held in the nested objects into enum values that callers can branch on.
Imports System.Xml.Serialization

Namespace Address
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address")> _
    Public Class CAbbr

#Region "PROPERTY STRING"
        Private myAbbrNo As String = ""
        Public Const LENGTH_NUMBER As Integer = 4
        Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property '  AbbrNo
        Private myName As String = ""
        Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property '  Name
        Private mySearchKey As String = ""
        Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property '  SearchKey
        ''' <summary>
        ''' Stored as text so it serializes as "True" or "False"; CStr(False) gives "False", and
        ''' IsWellUse converts between this text and a Boolean in both directions.
        ''' </summary>
        Private myWellUse As String = CStr(False)
        Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property '  WellUse
        Private myEnableCommunicationSetting As String = ""
        Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property '  EnableCommunicationSetting
        ''' <summary>
        ''' Created together with the entry so that Copy, Equals, SetDefault and the WhatIs...
        ''' functions can call into it without a null check; they all assume it is never Nothing.
        ''' </summary>
        Private mySendConfiguration As New Parameter.CSendConfiguration
        Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property '  SendConfiguration

        Private myFaxConfiguration As New Parameter.CFaxConfiguration
        Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property '  FaxConfiguration

#End Region
#Region "PROPERTY LIST"
        ''' <summary>
        ''' Starts as NotRegistered, which IsEntry, IsEdited and IsError all treat as False, so a
        ''' new entry is neither an entry, an edit nor an error.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property '  EditFlag
#End Region
#Region "PROPERTY LIST LIST"
        Private myReferLicence As New Parameter.CReferLicence
        Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property
#End Region
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a separate instance: strings are assigned directly, which is enough because .NET
        ''' strings are immutable, and the three nested objects go through their own Copy, so the
        ''' result is independent of this entry as far as those Copy methods copy.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim myInstance As New CAbbr
            With myInstance
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
            End With 'myInstance
            Return myInstance
        End Function

        ''' <summary>
        ''' Compares member by member with ordinal, case-sensitive String.Equals and the nested
        ''' objects' Equals, stopping at the first difference. EditFlag is copied by Copy but not
        ''' compared here, so an entry marked Modified equals an otherwise identical Registered one.
        ''' This is an overload, not an override of Object.Equals, so it runs only for a CAbbr-typed
        ''' argument, which must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            Dim Address As CAbbr = objInfo
            If Me.AbbrNo.Equals(Address.AbbrNo) = False Then Return False
            If Me.Name.Equals(Address.Name) = False Then Return False
            If Me.SearchKey.Equals(Address.SearchKey) = False Then Return False
            If Me.WellUse.Equals(Address.WellUse) = False Then Return False
            If Me.EnableCommunicationSetting.Equals(Address.EnableCommunicationSetting) = False Then Return False
            If Me.SendConfiguration.Equals(Address.SendConfiguration) = False Then Return False
            If Me.FaxConfiguration.Equals(Address.FaxConfiguration) = False Then Return False
            If Me.ReferLicence.Equals(Address.ReferLicence) = False Then Return False
            Return True
        End Function

        ''' <summary>
        ''' With _DoInit False only the content is reset and the entry keeps its number and edit
        ''' state; with True it also returns to an unnumbered NotRegistered entry. SearchKey resets
        ''' to "Other" rather than the empty string it starts with, and the nested objects are reset
        ''' in place rather than replaced, so references to them held elsewhere see the reset.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            mySearchKey = "Other"
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
        End Sub

        ''' <summary>
        ''' Display form of AbbrNo, kept out of XML. A numeric value is zero-padded to four
        ''' characters, e.g. "12" becomes "0012"; "12345" stays as it is because PadLeft never
        ''' truncates; a non-numeric or empty value shows as an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Typed view over myWellUse, kept out of XML so only the text form is serialized. Setting
        ''' True stores "True"; the getter needs text VB can convert to Boolean, such as "True",
        ''' "false" or a number, otherwise CType throws InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                Return CType(myWellUse, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myWellUse = CStr(Value)
            End Set
        End Property

#Region "ENABLER/DISABLER"
        ''' <summary>
        ''' True for Registered, Modified and Appended; Deleted, NotRegistered and both error states
        ''' count as not being an entry.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for Modified, Appended and Deleted; a plain Registered entry, a NotRegistered one
        ''' and error states return False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' An entry exists when it is a live entry or is in an error state; Or evaluates both
        ''' checks, and both only read the flag.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Covers all three box variants, so a SendMode of "BoxBody" or "BoxFiery" counts as a box
        ''' just as "Box" does.
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            Select Case WhatIsMySendMode()
                Case Common.CEnumDefine.SendModeType.Box, Common.CEnumDefine.SendModeType.BoxBody, Common.CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region
#Region "WHAT IS MY ...?"
        ''' <summary>
        ''' Maps the nested SendMode text to the enum by exact match. An empty string gives
        ''' NotRegistered, and so does Nothing, because VB string comparison treats Nothing as
        ''' empty. Any unlisted text falls through to Return Nothing, which for an enum is its zero
        ''' value.
        ''' </summary>
        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email" : Return Common.CEnumDefine.SendModeType.Email
                Case "Ftp" : Return Common.CEnumDefine.SendModeType.Ftp
                Case "Smb" : Return Common.CEnumDefine.SendModeType.Smb
                Case "Fax" : Return Common.CEnumDefine.SendModeType.Fax
                Case "Box" : Return Common.CEnumDefine.SendModeType.Box
                Case "Ifax" : Return Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr" : Return Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr" : Return Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend" : Return Common.CEnumDefine.SendModeType.UniversalSend
                Case "None" : Return Common.CEnumDefine.SendModeType.None
                Case "" : Return Common.CEnumDefine.SendModeType.NotRegistered
                Case "BoxBody" : Return Common.CEnumDefine.SendModeType.BoxBody
                Case "BoxFiery" : Return Common.CEnumDefine.SendModeType.BoxFiery
                Case "SipFax" : Return Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax" : Return Common.CEnumDefine.SendModeType.IPAddressFax
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Only "Scan" and "Fax" map to their groups; every other value, including empty, gives
        ''' DoNotCare, so IsSendGroupScan and IsSendGroupFax are both False for it.
        ''' </summary>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            Select Case mySendConfiguration.SendGroup
                Case "Scan" : Return Common.CEnumDefine.SendGroupType.Scan
                Case "Fax" : Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function

        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Reads the model text from the nested network fax settings; anything other than
        ''' "Monochrome" or "Color" returns Nothing, which is the enum's zero value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome" : Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color" : Return Common.CEnumDefine.TargetModelType.Color
            End Select
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
