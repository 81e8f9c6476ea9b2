' Models one abbreviated-dial address entry for XML serialization, keeping its scalar values as
' strings alongside nested send and fax configuration objects. Typed views such as IsWellUse and
' DispAbbrNo are marked XmlIgnore, so only the string fields appear in the XML and each view
' converts its field when read. The EditFlag value drives the state queries, and IsExist combines
' IsEntry and IsError. The send configuration's SendMode and SendGroup strings and the fax model
' string are mapped onto enums. Copy and Equals walk the same fields, but only Copy carries
' EditFlag across.
Imports System.Xml.Serialization

Namespace Address
    <XmlType(Namespace:="DataObjectV23.Device.Address")> Public Class CAbbr

#Region "Define Constants"
        ''' <summary>
        ''' Width that DispAbbrNo pads a numeric AbbrNo to, so "7" is shown as "0007"; PadLeft never
        ''' shortens, so "12345" stays as it is.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
#End Region

#Region "Define Values"
        Private myAbbrNo As String
        Private myName As String
        Private mySearchKey As String
        ''' <summary>
        ''' Holds a Boolean as the text CStr produces, "True" or "False"; IsWellUse reads it back
        ''' with CBool, so text that is not a Boolean makes that getter throw.
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As Parameter.CSendConfiguration
        Private myFaxConfiguration As Parameter.CFaxConfiguration
        ''' <summary>
        ''' Edit and registration state; Copy carries it over but Equals ignores it.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag
#End Region

#Region "Define Accessor"
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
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

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property


        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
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

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

#End Region

#Region "ｺﾝｽﾄﾗｸﾀ"
        ''' <summary>
        ''' Strings start empty rather than Nothing so Equals can call Equals on them. WellUse
        ''' starts as "False" so IsWellUse converts cleanly. Both nested configurations are created
        ''' so Copy, Equals, SetDefault and the send-mode queries can dereference them.
        ''' </summary>
        Sub New()
            myAbbrNo = ""
            myName = ""
            mySearchKey = ""
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            mySendConfiguration = New Parameter.CSendConfiguration
            myFaxConfiguration = New Parameter.CFaxConfiguration
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub
#End Region

#Region "ｺﾋﾟｰ"
        ''' <summary>
        ''' Strings are immutable, so sharing them is enough; the two nested configurations go
        ''' through their own Copy methods instead of having their references assigned.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim myCopy As New CAbbr
            With myCopy
                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
            End With
            Return myCopy
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' Overloads the Object version with a typed parameter, so it is chosen only when the
        ''' argument is typed as CAbbr. Strings compare with String.Equals, which is ordinal and
        ''' case-sensitive. EditFlag is not compared, so a Registered entry and a Modified copy with
        ''' the same values are equal. A Nothing argument throws on the first field access.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            With objInfo
                If Not AbbrNo.Equals(.AbbrNo) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not SearchKey.Equals(.SearchKey) Then Return False
                If Not WellUse.Equals(.WellUse) Then Return False
                If Not EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
                If Not SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期値設定
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' True also clears the abbreviation number and returns EditFlag to NotRegistered;
            ' False resets only the content and keeps the entry's number and state.
            If (_DoInit = True) Then
                myAbbrNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' Unlike the constructor, which leaves SearchKey empty, the default here is "Other".
            mySearchKey = "Other"
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            ' The nested configurations are reset rather than replaced with new objects, so
            ' references held elsewhere still point at these same objects.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()

        End Sub


        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' VB IsNumeric picks the branch, so "12" gives "0012", while an empty or
                ' non-numeric number gives an empty display string.
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Text that cannot convert to Boolean throws InvalidCastException here.
                Return CBool(myWellUse)
            End Get
            Set(ByVal value As Boolean)
                myWellUse = CStr(value)
            End Set
        End Property

        Public Function IsEntry() As Boolean
            ' Registered, Appended and Modified count as held entries; Deleted, NotRegistered and
            ' the error states do not.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Function IsEdited() As Boolean
            ' Pending changes are Modified, Appended and Deleted; an untouched Registered entry is
            ' not counted as edited.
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
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which is harmless because neither changes state. The result
            ' is false only for flags outside both lists, such as NotRegistered and Deleted.
            Return (IsEntry() Or IsError())
        End Function

        Public Function IsSendModeTypeBox() As Boolean
            ' Box, BoxBody and BoxFiery all count as box destinations.
            Select Case Me.WhatIsMySendMode
                Case Common.CEnumDefine.SendModeType.Box, Common.CEnumDefine.SendModeType.BoxBody, Common.CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            ' A Nothing SendMode matches Case "" because VB treats Nothing as an empty string in
            ' string comparisons, so it gives NotRegistered. A string that is not listed falls out
            ' of the Select, and the function returns the enum's default value, zero.
            Select Case mySendConfiguration.AddressInfo.SendMode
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
                Case ""
                    Return Common.CEnumDefine.SendModeType.NotRegistered
                Case "BoxBody"
                    Return Common.CEnumDefine.SendModeType.BoxBody
                Case "BoxFiery"
                    Return Common.CEnumDefine.SendModeType.BoxFiery
                Case "SipFax"
                    Return Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return Common.CEnumDefine.SendModeType.IPAddressFax
            End Select
        End Function
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType

            ' Only "Scan" and "Fax" are recognised; empty, Nothing or any other text gives
            ' DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select

        End Function

        Public Function IsSendGroupScan() As Boolean

            If (Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan) Then
                Return True
            Else
                Return False
            End If

        End Function

        Public Function IsSendGroupFax() As Boolean

            If (Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Fax) Then
                Return True
            Else
                Return False
            End If

        End Function

        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType

            ' Only "Monochrome" and "Color" map to values; any other model reaches the end, and
            ' the enum's default value, zero, is returned.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select

        End Function

#End Region

    End Class

End Namespace
