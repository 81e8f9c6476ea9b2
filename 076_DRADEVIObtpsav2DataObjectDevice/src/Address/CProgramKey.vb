' Models one program key of the device address data: its number, a name, two enable flags kept as
' strings, four parameter objects for job, scan, send and fax settings, and an edit state. The
' constructor calls SetDefault(False), which resets the name, the flags and the parameter objects
' but leaves KeyNo and EditFlag at their initializer values. Copy and Equals descend into the four
' parameter objects through their own Copy and Equals. IsEntry, IsEdited, IsError and IsExist read
' only EditFlag, and the collection class combines them across keys. WhatIsMySendMode and
' WhatIsMySendGroup turn strings stored in SendConfiguration into enum values.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine

Namespace Address

    '--------------------------------
    ' 機器データオブジェクト・プログラムキー情報クラス
    '--------------------------------
    <XmlType(Namespace:="DataObject.Device.Address")> _
    Public Class CProgramKey
        ''' <summary>
        ''' Display width of the key number. DispKeyNo pads to the same literal 3.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Private myKeyNo As String = ""

        Private myName As String = ""

        ''' <summary>
        ''' Kept as text. SetDefault assigns the Boolean False here, which VB converts to the string
        ''' "False", and IsEnableScanSetting reads it back with CBool.
        ''' </summary>
        Private myEnableScanSetting As String = ""

        Private myEnableCommunicationSetting As String = ""

        ''' <summary>
        ''' Each parameter object is created once here and reset in place by SetDefault instead of
        ''' being replaced. A reference taken from a getter before SetDefault therefore sees the
        ''' default values afterwards.
        ''' </summary>
        Private myJobCommonConfiguration As New Parameter.CJobCommonConfiguration
        Private myScanConfiguration As New Parameter.CScanConfiguration
        Private mySendConfiguration As New Parameter.CSendConfiguration
        Private myFaxConfiguration As New Parameter.CFaxConfiguration

        ''' <summary>
        ''' New keys start as NotRegistered, which IsEntry and IsEdited both treat as False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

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

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Passing False skips the KeyNo and EditFlag reset, because the field initializers have
        ''' just set them. Everything else becomes default, so a new key holds "False" rather than
        ''' "" in both enable flags.
        ''' </summary>
        Public Sub New()
            SetDefault(False)
        End Sub

        ''' <summary>
        ''' The string fields can share references because strings are immutable. The four parameter
        ''' objects are replaced by their own Copy results, so the copy does not hold this key's
        ''' instances.
        ''' </summary>
        Public Function Copy() As CProgramKey
            Dim objInfo As New CProgramKey
            With objInfo
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
                .ScanConfiguration = Me.ScanConfiguration.Copy
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the text fields with case-sensitive String.Equals and the parameter objects
        ''' with their own Equals. EditFlag is not compared, so a Registered key and a Modified key
        ''' with the same content are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
            With objInfo
                If Me.KeyNo.Equals(.KeyNo) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.EnableScanSetting.Equals(.EnableScanSetting) = False Then Return False
                If Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
                If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' With _DoInit True the key also loses its number and goes back to NotRegistered. With
        ''' False only the content is reset and the identity and edit state stay.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            If _DoInit = True Then
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            myName = ""
            myEnableScanSetting = False
            myEnableCommunicationSetting = False
            Me.myJobCommonConfiguration.SetDefault()
            Me.myScanConfiguration.SetDefault()
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
        End Sub

#Region "表示"
        ''' <summary>
        ''' A numeric key number is zero-padded to three characters: "7" becomes "007". A longer
        ''' value such as "1234" is returned unchanged because PadLeft never shortens, and a
        ''' non-numeric value gives an empty string. XmlIgnore keeps this derived value out of
        ''' serialized output.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                If IsNumeric(myKeyNo) = True Then
                    Return myKeyNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
#End Region

#Region "Flag(Boolean)"
        ''' <summary>
        ''' Boolean view of the string field, excluded from serialization so only the string form is
        ''' written. The setter stores CStr(Value), which is "True" or "False", and the getter
        ''' parses it back with CBool.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Works the same way as IsEnableCommunicationSetting, over the scan flag string.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableScanSetting() As Boolean
            Get
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableScanSetting = CStr(Value)
            End Set
        End Property

#End Region


#Region "Flag(IS)"

        '要素の有無
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as an existing entry. Deleted, NotRegistered
            ' and every other value, including the two error states, do not.
            Select Case myEditFlag

                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered       '要素有
                    Return True

                Case EEditFlag.Deleted, EEditFlag.NotRegistered                         '要素無
                    Return False

                Case Else
                    Return False

            End Select
        End Function

        '編集状態か
        Public Function IsEdited() As Boolean
            ' Registered is not an edit here. Only pending changes (Modified, Appended, Deleted)
            ' count, and the collection's IsEdited rolls up this result.
            Select Case myEditFlag

                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted          '編集
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        'エラー状態か
        Public Function IsError() As Boolean

            ' Only OnError and OnErrorDuplicate count as errors.
            Select Case myEditFlag

                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        'Existかどうか
        Public Function IsExist() As Boolean

            ' Or evaluates both calls. A key flagged OnError therefore exists even though IsEntry
            ' returns False for it.
            Return IsEntry() Or IsError()

        End Function

#End Region

#Region "独自メソッド"
        ''' <summary>
        ''' Matches the stored send mode against the CAddressInfo SendMode_ constants with exact,
        ''' case-sensitive string comparison, so "email" matches nothing. SendMode_BoxBody and
        ''' SendMode_BoxFiery have no branch here.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
                Case Parameter.CAddressInfo.SendMode_Email
                    Return SendModeType.Email
                Case Parameter.CAddressInfo.SendMode_Ftp
                    Return SendModeType.Ftp
                Case Parameter.CAddressInfo.SendMode_Smb
                    Return SendModeType.Smb
                Case Parameter.CAddressInfo.SendMode_Fax
                    Return SendModeType.Fax
                Case Parameter.CAddressInfo.SendMode_Box
                    Return SendModeType.Box
                Case Parameter.CAddressInfo.SendMode_Ifax
                    Return SendModeType.Ifax
                Case Parameter.CAddressInfo.SendMode_Abbr
                    Return SendModeType.Abbr
                Case Parameter.CAddressInfo.SendMode_GroupAbbr
                    Return SendModeType.GroupAbbr
                Case Parameter.CAddressInfo.SendMode_UniversalSend
                    Return SendModeType.UniversalSend
                Case Parameter.CAddressInfo.SendMode_None
                    Return SendModeType.None
                Case Parameter.CAddressInfo.SendMode_NoRegistered       '0.3.4で追加(where句追加に伴う 追加) By 2009.12.18
                    Return SendModeType.NotRegistered
            End Select
        End Function

        ''' <summary>
        ''' Case-sensitive match. "Scan" and "Fax" map to their groups, and anything else, such as
        ''' "scan", becomes DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' IsSendGroupScan and IsSendGroupFax both go through WhatIsMySendGroup and share its
        ''' case-sensitive matching. For a DoNotCare key both return False.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region
    End Class

End Namespace
