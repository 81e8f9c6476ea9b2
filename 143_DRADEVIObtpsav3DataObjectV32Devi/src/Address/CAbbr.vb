Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine
Imports System.Runtime.Serialization

Namespace Address

    ''' <summary> 
    ''' Class of CAbbr 
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.Address")> _
    Public Class CAbbr

        ''' <summary>AbbrNo length limit</summary>
        Public Const LENGTH_NUMBER As Integer = 4

        Private myAbbrNo As String = ""
        Private myName As String = ""
        Private mySearchKey As String = ""
        ''' <summary>
        ''' The field is text. The Boolean initial value is stored as the string "False", and
        ''' WellUse exposes that raw text.
        ''' </summary>
        Private myWellUse As String = False
        Private myEnableCommunicationSetting As String = ""
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        Private myReferLicence As CReferLicence

        ''' <summary>AbbrNo</summary>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property

        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>SearchKey</summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>IsWellused</summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        ''' <summary>EnableCommunicationSetting</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>SendConfiguration</summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        ''' <summary>FaxConfiguration</summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>EditFlag</summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>ReferLicence</summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

        ''' <summary>
        ''' Initializes a newly created CAbbr object.
        ''' </summary>
        Public Sub New()
            ' Copy, Equals, SetDefault, WhatIsMySendMode and WhatIsMyTargetModel use these nested
            ' objects without checking for Nothing, so they must always be set.
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            myReferLicence = New CReferLicence
        End Sub

        ''' <summary>
        ''' Creates a copy of this object.
        ''' </summary>
        ''' <returns>copy of this object</returns>
        Public Function Copy() As CAbbr
            ' Nested configurations are copied through their own Copy methods, so changing the
            ' copy never changes this entry. The string fields can be shared because strings are
            ' immutable.
            Dim objInfo As New CAbbr
            With objInfo
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' Nests on the turn.
        ''' </summary>
        ''' <param name="objInfo">Goal to compare to this object</param>
        ''' <returns>True;The object and this object are equal.
        ''' False;The object and this object are not equal.</returns>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean

            ' objInfo must not be Nothing, and neither may this object's string fields. Strings
            ' are compared ordinally and case-sensitively, so "True" and "true" in WellUse differ.
            ' EditFlag is not compared, so two entries that differ only in edit state are equal.
            With objInfo
                If Me.AbbrNo.Equals(.AbbrNo) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.SearchKey.Equals(.SearchKey) = False Then Return False
                If Me.WellUse.Equals(.WellUse) = False Then Return False
                If Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If Me.ReferLicence.Equals(.ReferLicence) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Appropriates and initializes the default value about AbbrNo, name, EditFlag.
        ''' </summary>
        ''' <param name="_DoInit">
        ''' True ; Default value is appropriated about EditFlag including AbbrNo.
        ''' False; EditFlag is not appropriated including AbbrNo.
        ''' </param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the number and edit state are kept. The entry is blanked but
            ' stays in its slot with its current flag.
            If _DoInit = True Then
                Me.myAbbrNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If
            Me.myName = ""
            ' The default search key is "Other", not empty.
            Me.mySearchKey = "Other"
            ' This stores the text "False", the same as the field's initial value.
            Me.myWellUse = False
            Me.myEnableCommunicationSetting = ""
            ' The nested objects are reset in place rather than replaced. Any reference to them
            ' held elsewhere sees the default values.
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myReferLicence.SetDefault()
        End Sub

#Region "AbbrNoFormatOfDispLength"

        ''' <summary>
        ''' The character string of AbbrNo mounted for the display in the thing of 4 digits of the full lengths of the abbreviated number (Get only).
        ''' </summary>
        ''' <value>The character string of AbbrNo mounted for the display in the thing of 4 digits of the numbers up to the head of 0</value>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' A numeric number is padded to LENGTH_NUMBER with leading zeros, so "12" gives
                ' "0012". PadLeft never truncates, so "12345" stays five characters. A value that
                ' is not numeric shows as "".
                If IsNumeric(Me.myAbbrNo) = True Then
                    Return Me.myAbbrNo.PadLeft(LENGTH_NUMBER, "0")
                Else
                    Return ""
                End If
            End Get
        End Property

#End Region

        ''' <summary>IsWellused</summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' An unset or empty value reads as False. Other text goes through the runtime
                ' Boolean conversion: "True" and "False" parse, numbers map to nonzero or zero,
                ' and any other text raises a conversion error.
                If Me.myWellUse Is Nothing OrElse "".Equals(Me.myWellUse) Then
                    Return False
                End If
                Return Me.myWellUse
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as the text "True" or "False".
                Me.myWellUse = value
            End Set
        End Property

        ''' <summary>
        ''' I inquire whether an data object exists. (False;An error has not occurred.)
        ''' </summary>
        ''' <returns>True;it Appended or Modified or Registered. False;An error has occurred.</returns>
        ''' 
        Public Function IsEntry() As Boolean

            Dim objFlag As EEditFlag

            objFlag = Me.myEditFlag

            ' Registered, Appended and Modified count as a present entry. Deleted, NotRegistered,
            ' the error flags and any other value do not.
            Select Case objFlag

                Case EEditFlag.Modified 'When the entry of the edit has been modified

                    Return True

                Case EEditFlag.Appended 'When the entry of the edit has been appended

                    Return True

                Case EEditFlag.Registered 'When the entry of the edit has been appended

                    Return True

                Case EEditFlag.Deleted  'When the entry of the edit has been deleted

                    Return False

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' When the entry of the edit has been edited , return value is "True"（except for Error）
        ''' </summary>
        ''' <returns>True;OK</returns>
        Public Function IsEdited() As Boolean

            Dim objFlag As EEditFlag

            objFlag = Me.EditFlag

            Select Case objFlag

                ' Deleted counts as edited because it is a pending change. Registered does not
                ' count, because it is the unchanged stored state.
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted

                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' When the entry is Error,return value is "True"
        ''' </summary>
        ''' <returns>True:Error</returns>
        Public Function IsError() As Boolean

            Dim objFlag As EEditFlag = Me.EditFlag

            Select Case objFlag

                ' Both the general error and the duplicate error are reported.
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate

                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' An interface is given via IList and returns. (False;An error has not occurred.)
        ''' </summary>
        ''' <returns>True:Entry or Error</returns>
        Public Function IsExist() As Boolean

            ' This is true for an entry that holds its slot, either as a valid entry or as an
            ' error. NotRegistered and Deleted give False.
            Return Me.IsEntry() Or Me.IsError()

        End Function


        ''' <summary>
        ''' When SendMode is Box,return value is "True"
        ''' </summary>
        ''' <returns>True:SendMode is Box</returns>
        Public Function IsSendModeTypeBox() As Boolean

            Dim objSendMode As SendModeType = Me.WhatIsMySendMode()

            Select Case objSendMode

                ' Every box variant counts, not only plain Box.
                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery

                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' Notice of the send mode, meeting is exact.
        ''' </summary>
        ''' <returns>Send mode of the enumeration type</returns>
        Public Function WhatIsMySendMode() As SendModeType

            ' SendConfiguration.addressInfo must exist. Matching is exact and case-sensitive. A
            ' string that is Nothing compares equal to "" and maps to NotRegistered. A name that
            ' matches no case in any block returns the zero value of SendModeType.
            Dim mySendModeName As String = Me.mySendConfiguration.addressInfo.SendMode
            Select Case mySendModeName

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

            End Select


            'AE5D3560-U00 Start
            Select Case mySendModeName
                Case "BoxBody"
                    Return SendModeType.BoxBody
                Case "BoxFiery"
                    Return SendModeType.BoxFiery
            End Select
            'AE5D3560-U00 End

            'AE5E2710 Start
            Select Case mySendModeName
                Case "SipFax"
                    Return SendModeType.SipFax
            End Select
            'AE5E2710 End

            'AE6B2590-U00 Start
            Select Case mySendModeName
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
            End Select
            'AE6B2590-U00 End

            'UI Change request #17 Start
            Select Case mySendModeName
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
            'UI Change request #17 End


        End Function

        'Retrieve and compare SendGroup.
        'UI Change request #17 Start
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only the exact texts "Scan" and "Fax" are recognised. Empty, Nothing and any other
            ' text give DoNotCare.
            Dim mySendGroup As String = Me.mySendConfiguration.SendGroup

            Select Case mySendGroup
                Case "Scan"
                    Return SendGroupType.Scan

                Case "Fax"
                    Return SendGroupType.Fax

                Case Else
                    Return SendGroupType.DoNotCare

            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            ' Any group other than Scan, including DoNotCare, gives False.
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function
        'UI Change request #17 End

        ''' <summary>
        ''' Checks the model type that defines in the object data.
        ''' </summary>
        ''' <returns>The model type which is defined in the object data.</returns>
        Public Function WhatIsMyTargetModel() As TargetModelType

            ' Only "Monochrome" and "Color" are recognised. Any other model name returns the zero
            ' value of TargetModelType.
            Dim myModelName As String = Me.myFaxConfiguration.NetworkFaxMode.Model

            Select Case myModelName

                Case "Monochrome"
                    Return TargetModelType.Monochrome

                Case "Color"
                    Return TargetModelType.Color

            End Select

        End Function
    End Class

    ''' <summary>
    ''' A CAbbrCollection class.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.Address")> _
    <Serializable()> _
    Public Class CAbbrCollection : Inherits CollectionBase : Implements ICopyPastable

        ''' <summary>Max value of AbbrCount</summary>
        Public Const COUNT_MAX As Integer = 2000

#Region "Constructors"
        ''' <summary>
        ''' A default constructer
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Access method of collection member"

        ''' <summary>
        ''' Access the members of the collection
        ''' </summary>
        ''' <param name="index">Specifies the index of the member to access</param>
        ''' <value>Data object in which the collection is stored</value>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
                Return DirectCast(Me.List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                Me.List(index) = Value
            End Set
        End Property
#End Region


#Region "Add/Insert/Remove"

        ''' <summary>
        ''' Method to add the member to the collection
        ''' </summary>
        ''' <param name="value">Data object to be added</param>
        ''' <returns>The index of an added object</returns>
        Public Function Add(ByVal value As CAbbr) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' Method to acquire of specified member's index in the collection 
        ''' </summary>
        ''' <param name="value">Data object to be searched</param>
        ''' <returns>Specifies the index corresponding to the specified member</returns>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' The list matches by Object.Equals, which the typed Equals overload does not
            ' override. IndexOf, Contains and Remove therefore find only the same instance, not an
            ' equal copy.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Method to insert the member to the specific object of the specified index 
        ''' </summary>
        ''' <param name="index">Specifies the Index to insert</param>
        ''' <param name="value">Data object to be inserted</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Method to delete a specific member from collection
        ''' </summary>
        ''' <param name="value">Data object to be deleted</param>
        Public Sub Remove(ByVal value As CAbbr)
            Me.List.Remove(value)
        End Sub
#End Region

#Region "Semantic check  of Collection data"

        ''' <summary>
        ''' Checks whether the specified object is included in the collection.
        ''' </summary>
        ''' <param name="value">Data object to be checked whether it is included in collection</param>
        ''' <returns>The result of the check whether value is included the collection</returns>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return Me.List.Contains(value)
        End Function


        ''' <summary>
        ''' Performs copy of all members of the collection
        ''' </summary>
        ''' <returns>The new instance that stores the copied data</returns>
        Public Function Copy() As CAbbrCollection
            Dim objInfoList As New CAbbrCollection

            For nI As Integer = 0 To Me.Count - 1
                ' Each entry is copied, so the new collection shares no CAbbr objects with this
                ' one.
                objInfoList.Add(Me.Item(nI).Copy())
            Next

            Return objInfoList
        End Function

        ''' <summary>
        ''' Verifies that comparing it with argument is equal
        ''' </summary>
        ''' <param name="objInfo">Data object to be compared</param>
        ''' <returns>Check result</returns>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

            ' The comparison is by position: the same entries in a different order are not equal.
            ' Each pair uses CAbbr.Equals, so differences in EditFlag are ignored.
            If objInfo Is Nothing = True Then Return False

            If objInfo.Count <> Me.Count = True Then Return False

            For nI As Integer = 0 To Me.Count - 1

                If Not objInfo.Item(nI).Equals(Me.Item(nI)) Then Return False

            Next

            Return True

        End Function

#End Region

#Region "Name changing"

        ''' <summary>
        ''' Acquires the registered number, and the return.
        ''' </summary>
        ''' <returns>registered number</returns>
        Public Function GetEntryCount() As Integer

            ' Only Registered entries count. Appended and Modified entries are not included until
            ' their flag becomes Registered.
            Dim nCount As Integer = 0

            For nI As Integer = 0 To Me.Count - 1

                If Me.Item(nI).EditFlag = EEditFlag.Registered Then
                    nCount = nCount + 1
                End If

            Next

            Return nCount

        End Function

        ''' <summary>
        ''' Acquires the registered number, and the return.
        ''' </summary>
        ''' <param name="CountSendMode">Send mode of registered information</param>
        ''' <returns>registered number</returns>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' An empty or Nothing mode returns 0 rather than matching entries whose send mode is
            ' blank.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If
            Dim nCount As Integer = 0

            For nI As Integer = 0 To Me.Count - 1

                ' The mode text must match exactly, including case, and the entry must be
                ' Registered.
                If (Me.Item(nI).EditFlag = EEditFlag.Registered AndAlso _
                    CountSendMode.Equals(Me.Item(nI).SendConfiguration.addressinfo.SendMode)) Then
                    nCount = nCount + 1
                End If
            Next
            Return nCount

        End Function
        ''' <summary>
        '''  Is error intra meaning also it is? - this was closer 
        ''' </summary>
        ''' <returns></returns>
        Public Function IsError() As Boolean

            ' The loop stops at the first entry in error.
            For nI As Integer = 0 To Me.Count - 1
                If Me.Item(nI).IsError = True Then
                    Return True
                End If
            Next
            Return False

        End Function

        ''' <summary>
        ''' Is edit intra? - this was closer
        ''' </summary>
        ''' <returns></returns>
        Public Function IsEdited() As Boolean

            ' The loop stops at the first edited entry, which includes a Deleted entry.
            For nI As Integer = 0 To Me.Count - 1
                If Me.Item(nI).IsEdited = True Then
                    Return True
                End If
            Next
            Return False

        End Function
#End Region

#Region "New code"

        ''' <summary>
        ''' Serching item by AbbrNo
        ''' </summary>
        ''' <param name="key">AbbrNo</param>
        ''' <value>object</value>
        <XmlIgnore()> _
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' key must not be Nothing. The first entry with that number is returned, whatever
                ' its edit flag, including Deleted. The result is Nothing when no entry matches.
                For nI As Integer = 0 To Me.Count - 1
                    If key.Equals(Item(nI).AbbrNo) Then
                        Return Item(nI)
                    End If
                Next
                Return Nothing
            End Get
        End Property


#End Region
#Region "Version"
        ''' <summary>
        ''' A getter of key of version information
        ''' </summary>
        ''' <returns>Key of version information</returns>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey

            ' This fixed key identifies the data version for the copy and paste interface.
            Return "DataObjectV32"

        End Function

        Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone

            ' Clone returns a full copy built by Copy, not a shared reference.
            Return Me.Copy

        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                                     ByVal context As System.Runtime.Serialization.StreamingContext) _
                                     Implements System.Runtime.Serialization.ISerializable.GetObjectData

            ' Only the type is recorded here; no entry data is added to info.
            info.SetType(GetType(CAbbrCollection))

        End Sub
#End Region

        ''' <summary>
        ''' Collection of all information data.
        ''' </summary>
        ''' <returns>Number of collection data</returns>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' This is the same as Count and includes entries of every edit flag.
            Return Me.Count
        End Function
    End Class


End Namespace
