' Holds the device's address-book records for group abbreviations and program keys. Each record
' type has its own CollectionBase-derived list that keeps records in index order. A record holds
' its content plus an EEditFlag. The IsEntry, IsEdited, IsError and IsExist predicates, written
' the same way in both record types, turn that flag into states, and the collections sum these
' states over their items. Copy builds new records field by field and passes nested lists and
' configuration objects to their own Copy, while Equals compares content but leaves out the edit
' flag. Text settings such as send group, model and send mode are turned into enums by Select Case
' over fixed strings.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports System.Xml.Serialization

Namespace Address
#Region "CGroupAbbr"

    ''' <summary>
    ''' Združuje pełne informacje o Group Abbr Address informacije podporovane Device. 
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Address")> _
    Public Class CGroupAbbr

        ''' <summary>
        ''' Model_Monochrome and Model_Color are the only values WhatIsMyTargetModel recognises, and
        ''' SEND_GROUP_SCAN and SEND_GROUP_FAX are the only ones WhatIsMySendGroup maps.
        ''' LENGTH_NUMBER is the width DispGroupAbbrNo pads to.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        Public Const LENGTH_NUMBER As Integer = 3

#Region "Factory Interface"
        ''' <summary>
        ''' Group+ Abbr. Číslo, je to búrz manually alebo Group# scheme. 
        ''' </summary>
        Private myGroupAbbrNo As String = String.Empty
        ''' <summary>
        ''' Stored as text, not as a number, and DispGroupAbbrNo formats it only when IsNumeric
        ''' accepts it. SetDefault(False) leaves it unchanged, so the number stays fixed while the
        ''' record's content is reset.
        ''' </summary>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal value As String)
                myGroupAbbrNo = value
            End Set
        End Property

        ''' <summary>
        ''' Group Abbr. Názov.
        ''' </summary>
        Private myName As String = String.Empty
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property


        ''' <summary>
        ''' Abbreviaciu cestovať, je tento Abbreviaciu k 'Scan' alebo 'Fax'. 
        ''' </summary>
        Private mySendGroup As String = String.Empty
        ''' <summary>
        ''' WhatIsMySendGroup decodes only the exact values of SEND_GROUP_SCAN and SEND_GROUP_FAX.
        ''' Any other value, including the empty default, is reported as DoNotCare.
        ''' </summary>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal value As String)
                mySendGroup = value
            End Set
        End Property

        ''' <summary>
        ''' Abbr. Čísla. skupiny.
        ''' </summary>
        Private myAbbrNoList As CAbbrNoList = New CAbbrNoList
        ''' <summary>
        ''' Each new record starts with an empty list rather than Nothing. Copy and Equals both call
        ''' members on this list, so they depend on it being set.
        ''' </summary>
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal value As CAbbrNoList)
                myAbbrNoList = value
            End Set
        End Property

        ''' <summary>
        ''' Stav úprav objektu. 
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Starts as NotRegistered, which IsEntry, IsEdited and IsError all treat as false. Copy
        ''' carries the flag over but Equals ignores it, so two records in different edit states can
        ''' still compare equal.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Cieľ modelu Cestovný.
        ''' </summary>
        Private myModel As String = Model_Monochrome
        ''' <summary>
        ''' Defaults to Model_Monochrome, and SetDefault restores that value whatever _DoInit is.
        ''' </summary>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal value As String)
                myModel = value
            End Set
        End Property

#End Region

#Region "Copy Interface"

        '=========================================================================
        ''' <summary>
        ''' VŽDY zostane vytvorená Copy veci tohto objektu. 
        ''' </summary>
        '=========================================================================
        Public Function Copy() As CGroupAbbr
            ' Assigns every property of a fresh record, EditFlag included. The nested AbbrNoList
            ' goes through CAbbrNoList.Copy instead of having its reference assigned directly.
            Dim WorkCopy As CGroupAbbr
            WorkCopy = New CGroupAbbr
            With WorkCopy
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy
                .Model = Me.Model
            End With
            Return WorkCopy
        End Function


        ''' <summary>
        ''' Compares content field by field and returns False at the first difference; EditFlag is
        ''' not compared. This overload takes a CGroupAbbr, so it does not override Object.Equals.
        ''' The argument must not be Nothing, and neither may the strings on this side, because each
        ''' is dereferenced directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If GroupAbbrNo.Equals(.GroupAbbrNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If SendGroup.Equals(.SendGroup) = False Then Return False
                If AbbrNoList.Equals(.AbbrNoList) = False Then Return False
                If Model.Equals(.Model) = False Then Return False
                Return True
            End With
        End Function
#End Region

#Region "Property Interface"

        ''' <summary>
        ''' Nastaviť predvolené hodnoty. 
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True the record loses its number and goes back to NotRegistered. With
            ' False, the number and edit state stay and only the content below is reset, which
            ' empties a slot's details while the slot keeps its number.
            If _DoInit = True Then
                myGroupAbbrNo = String.Empty
                myEditFlag = EEditFlag.NotRegistered
            End If

            myName = String.Empty
            mySendGroup = String.Empty
            ' A new empty list replaces the old one, so anything still holding the previous list
            ' no longer affects this record.
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome
        End Sub

        ''' <summary>
        ''' Display only, and left out of XML serialization. A numeric value is left-padded with
        ''' zeros to LENGTH_NUMBER characters, so "7" becomes "007" and "42" becomes "042". A longer
        ''' value such as "1234" comes back unchanged, and empty or non-numeric text gives an empty
        ''' string.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0")
                Else
                    Return String.Empty
                End If
            End Get
        End Property

#End Region

#Region "Logic Interface"
        ''' <summary>
        ''' Je to použiť ako vstup?
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as live entries. Deleted, NotRegistered and
            ' both error states do not, and Case Else treats any other flag value the same way.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted, _
                     EEditFlag.NotRegistered, _
                     EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Je upravené? 
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Registered is not an edit; only Appended, Deleted and Modified report pending
            ' changes. So a Deleted record is edited but is not an entry.
            Select Case myEditFlag
                Case EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Je Error Object? 
        ''' </summary>
        Public Function IsError() As Boolean
            ' Only the two error flags count, whether the error is general or a duplicate.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Existuje objekt (vstup alebo error)? 
        ''' </summary>
        Public Function IsExist() As Boolean
            ' True for entries and for error records. False for Deleted, NotRegistered and any
            ' flag named in neither IsEntry nor IsError. Or evaluates both calls, which does no
            ' harm since neither has side effects.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Odosielať Group je Scan alebo Fax. 
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Compares against the two send-group constants; empty or unrecognised text falls
            ' through to DoNotCare instead of failing.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' Jecestovný Scan informácie o odosielaní? 
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            ' Built on WhatIsMySendGroup, so it is False both for Fax and for DoNotCare.
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' JeFaxInformations Cestovanie? 
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            ' Same wrapper for Fax; a record whose send group is unrecognised is neither Scan nor
            ' Fax.
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Ktoré ciele model je to?
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Only the two model constants are mapped. For any other text no Case matches and the
            ' function ends without a Return, which in VB yields the default value of
            ' TargetModelType.
            Select Case myModel
                Case Model_Monochrome
                    Return TargetModelType.Monochrome
                Case Model_Color
                    Return TargetModelType.Color
            End Select
        End Function

#End Region


    End Class

    ''' <summary>
    ''' Groups Collection of Information Abbr. 
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Neither Add nor Insert checks this limit.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000 'maximum numbers of group

#Region " Sql Interface  "


        ''' <summary>
        ''' Typed indexer over CollectionBase.List: the stored Object is converted to CGroupAbbr on
        ''' read. An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
        ''' underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return List(index)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use the underlying list's Object.Equals comparison, which
        ''' CGroupAbbr does not override. They therefore find the same instance, not a different
        ''' record with equal content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first reference-equal occurrence only; a record that is not present is
        ''' ignored.
        ''' </summary>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function

#End Region

#Region "Copy Interface"
        ''' <summary>
        ''' VŽDY zostane vytvorená Copy veci tohto objektu. 
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            ' Copies item by item in index order through CGroupAbbr.Copy, so the result preserves
            ' order. An empty collection gives a new empty collection.
            Dim WorkCopy As CGroupAbbrCollection
            WorkCopy = New CGroupAbbrCollection
            For i As Integer = 0 To Count - 1
                WorkCopy.Add(Me(i).Copy)
            Next
            Return WorkCopy
        End Function

        ''' <summary>
        ''' Odporúčané, hodnoty, a/alebo položky jednotka, v skupinách sú rovnaké? 
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' Order matters: items are compared at the same index, so the same records in a
            ' different order are unequal. Each pair is compared with CGroupAbbr.Equals, called on
            ' the other collection's item, so differences in EditFlag are ignored.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next i
            Return True
        End Function
#End Region

#Region "Property Interface"


#End Region

#Region "Logic Interface"

        ''' <summary>
        ''' Získať počet registrovaných položiek. 
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered items, fewer than IsEntry accepts, since IsEntry also accepts
            ' Modified and Appended. For example, flags Registered, Modified, Deleted give 1. The
            ' local named Count hides the collection's Count property, which is why the loop bound
            ' is written Me.Count.
            Dim Count As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me(i).EditFlag = EEditFlag.Registered Then
                    Count += 1
                End If
            Next
            Return Count
        End Function

        ''' <summary>
        ''' Je stále error došiel. 
        ''' </summary>
        Public Function IsError() As Boolean
            ' Stops at the first item whose IsError is True; an empty collection reports False.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsError() = True Then
                    Return True
                End If
            Next i
            Return False
        End Function

        ''' <summary>
        ''' Je tam upravené. 
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Same early-exit scan using each item's IsEdited, so a single Deleted or Appended
            ' item makes it True.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsEdited() = True Then
                    Return True
                End If
            Next i
            Return False
        End Function

#End Region


    End Class

#End Region

#Region "CProgramKey"

    ''' <summary>
    ''' Združuje úplné informácie o Program Key informácie podporovanej zariadením. 
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Address")> _
    Public Class CProgramKey

        ''' <summary>
        ''' Width that DispKeyNo pads KeyNo to with leading zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

#Region "Factory Interface"
        Private myKeyNo As String = String.Empty
        ''' <summary>
        ''' Key number as text. ItemByKeyNo matches on this value, and like GroupAbbrNo it survives
        ''' SetDefault(False).
        ''' </summary>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal value As String)
                myKeyNo = value
            End Set
        End Property

        Private myName As String = String.Empty
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Private myEnableScanSetting As String = String.Empty
        ''' <summary>
        ''' A Boolean stored as text. IsEnableScanSetting reads it with CBool and writes it with
        ''' Boolean.ToString, and SetDefault sets it to True.ToString.
        ''' </summary>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal value As String)
                myEnableScanSetting = value
            End Set
        End Property


        Private myEnableCommunicationSetting As String = String.Empty
        ''' <summary>
        ''' Same text-encoded Boolean, exposed through IsEnableCommunicationSetting.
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
        ''' The configuration fields are created by initializers that run before the constructor
        ''' body. This lets the constructor's SetDefault call SetDefault on each of them without
        ''' checking for Nothing.
        ''' </summary>
        Private myJobCommonConfiguration As New CJobCommonConfiguration
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        Private myScanConfiguration As New CScanConfiguration
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        Private mySendConfiguration As New CSendConfiguration
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        Private myFaxConfiguration As New CFaxConfiguration
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

#Region "Default Interface"

        ''' <summary>
        ''' Applies the content defaults. False is enough here because the field initializers
        ''' already give an empty KeyNo and a NotRegistered flag.
        ''' </summary>
        Sub New()
            SetDefault(False)
        End Sub
#End Region

#Region "Copy Interface"

        Public Function Copy() As CProgramKey
            Dim WorkCopy As CProgramKey
            ' The new instance runs the constructor, so its defaults are applied first and then
            ' overwritten. The four configuration objects are set from their own Copy methods, not
            ' by assigning the references.
            WorkCopy = New CProgramKey
            With WorkCopy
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
            Return WorkCopy
        End Function

        ''' <summary>
        ''' Odporúčané, hodnoty, a/alebo položky jednotka, v Programs, máte rovnaké? 
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Compares content with an early return and leaves out EditFlag, as CGroupAbbr does.
            ' Nested configurations are compared through their own Equals. The argument must not
            ' be Nothing, since With dereferences it at once.
            With objInfo
                If KeyNo.Equals(.KeyNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If EnableScanSetting.Equals(.EnableScanSetting) = False Then Return False
                If EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
                If ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                Return True
            End With
        End Function

#End Region

#Region "Property Interface"

        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' _DoInit True also clears KeyNo and resets the flag. False keeps both and resets only
            ' the settings below.
            If _DoInit = True Then
                myKeyNo = String.Empty
                myEditFlag = EEditFlag.NotRegistered
            End If

            myName = String.Empty

            ' Boolean.ToString gives the text that CBool reads back in IsEnableScanSetting and
            ' IsEnableCommunicationSetting.
            myEnableScanSetting = True.ToString
            myEnableCommunicationSetting = True.ToString

            ' The existing configuration objects are reset in place, while CGroupAbbr.SetDefault
            ' swaps in a new list. Anything else holding a reference to these objects therefore
            ' sees the reset.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' Same zero padding as DispGroupAbbrNo, so "12" becomes "012" and a non-numeric key shows
        ''' as empty.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0")
                Else
                    Return String.Empty
                End If
            End Get
        End Property

        ''' <summary>
        ''' A Boolean view of the string field. It is left out of XML, so only the string is
        ''' serialized. CBool accepts "True", "False" and numeric text such as "0"; an empty or
        ''' other string raises InvalidCastException. The setter always writes Boolean.ToString
        ''' output.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableCommunicationSetting = Value.ToString
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnableCommunicationSetting, backed by myEnableScanSetting.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableScanSetting = Value.ToString
            End Set
        End Property

#End Region

#Region "Logic Interface"
        ''' <summary>
        ''' Objekt používa len ako vstup?
        ''' </summary>
        Public Function IsEntry() As Boolean

            ' Same state rules as CGroupAbbr.IsEntry: only Modified, Appended and Registered
            ' count.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted, _
                     EEditFlag.NotRegistered, _
                     EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Je objekt nastavili upravené? 
        ''' </summary>
        Public Function IsEdited() As Boolean

            ' Registered is not treated as an edit; Deleted is.
            Select Case myEditFlag
                Case EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Došlo error? 
        ''' </summary>
        Public Function IsError() As Boolean

            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Existuje objekt (vstup alebo error)? 
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Gives True for live entries and for both error states.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Ktoré Send režim je to? 
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            ' Decodes the send mode text held in the send configuration's AddressInfo. An empty
            ' string maps to NotRegistered, which is distinct from the literal "None". Text that
            ' matches no Case ends the function without a Return and gives the default value of
            ' SendModeType.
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
                Case String.Empty
                    Return SendModeType.NotRegistered
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
            End Select

        End Function

        ''' <summary>
        ''' Ktoré send group som? 
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Reads SendGroup from the send configuration, not from a field of this class, and
            ' compares it with the literals "Scan" and "Fax"; anything else gives DoNotCare.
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
        ''' Je to Informácie Scan Send Group? 
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            ' Built on WhatIsMySendGroup, so it is False for both Fax and DoNotCare.
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Je to Informácie Fax Send Group? 
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Ktoré cieľ model som / som prechádzať? 
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType

            ' The target model comes from the fax configuration's network fax mode. Only
            ' "Monochrome" and "Color" are mapped; any other text returns the default value of
            ' TargetModelType.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function

#End Region


    End Class

    ''' <summary>
    ''' Program Key Collections. 
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Address")> _
    Public Class CProgramKeyCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Neither Add nor Insert checks this limit.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000 'maximum count of program keys

#Region " Sql Interface  "

        Default Public Property Item(ByVal index As Integer) As CProgramKey
            Get
                Return List(index)
            End Get
            Set(ByVal Value As CProgramKey)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Linear search that returns the first item whose KeyNo equals key, or Nothing when none
        ''' matches, so with duplicate key numbers the lower index wins. Equals is called on key
        ''' itself, so key must not be Nothing.
        ''' </summary>
        Public ReadOnly Property ItemByKeyNo(ByVal key As String) As CProgramKey
            Get
                For i As Integer = 0 To Count - 1
                    If key.Equals(Item(i).KeyNo) Then Return Item(i)
                Next
                Return Nothing
            End Get
        End Property

        Public Function Add(ByVal value As CProgramKey) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' As in the group collection, IndexOf, Contains and Remove match by reference, because
        ''' CProgramKey.Equals is an overload and does not override Object.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CProgramKey) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramKey)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CProgramKey)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CProgramKey) As Boolean
            Return (List.Contains(value))
        End Function

#End Region

#Region "Copy Interface"
        ''' <summary>
        ''' VŽDY zostane vytvorená Copy veci tohto objektu. 
        ''' </summary>
        Public Function Copy() As CProgramKeyCollection
            Dim WorkCopy As CProgramKeyCollection
            WorkCopy = New CProgramKeyCollection
            ' Copies each key through CProgramKey.Copy in index order, so nested configurations
            ' are copied too, not shared by reference.
            For i As Integer = 0 To Count - 1
                WorkCopy.Add(Me(i).Copy)
            Next
            Return WorkCopy
        End Function

        ''' <summary>
        ''' Hodnota a/alebo položka objektu CProgramKeyCollection sú rovnaké? 
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProgramKeyCollection) As Boolean
            ' Compares position by position after checking for Nothing and matching counts, so
            ' reordered keys are unequal. EditFlag differences are ignored.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next i
            Return True
        End Function
#End Region

#Region "Property Interface"



#End Region

#Region "Logic Interface"

        ''' <summary>
        ''' Získať počet registrovaných položiek. 
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered keys. For example, keys flagged Appended, Registered,
            ' Registered give 2. The local Count hides the Count property, so the loop bound is
            ' written Me.Count.
            Dim Count As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me(i).EditFlag = EEditFlag.Registered Then
                    Count += 1
                End If
            Next
            Return Count
        End Function

        ''' <summary>
        ''' Je trvalý error? 
        ''' </summary>
        Public Function IsError() As Boolean
            ' Returns True as soon as one key is in an error state; an empty collection gives
            ' False.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsError() = True Then
                    Return True
                End If
            Next i
            Return False
        End Function
        ''' <summary>
        ''' Existuje upravené? 
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Early-exit scan with each key's IsEdited, where Appended, Deleted and Modified count
            ' as edits.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsEdited() = True Then
                    Return True
                End If
            Next i
            Return False
        End Function

#End Region

    End Class

#End Region

End Namespace
