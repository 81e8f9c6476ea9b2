' Holds the XML-serializable setting objects used for user authentication: an Active Directory
' domain list and its connection parameters, a ticket reuse time, an address range, auth-and-print
' and custom-pattern switches, per-user usage counters, auth data counts, and the auth-data search
' setting. Values are kept mostly as strings so XmlSerializer writes them as they are, while the
' Boolean helper properties marked XmlIgnore translate those strings and are never written
' themselves. Every class offers Copy, which builds a new instance field by field and calls Copy
' on any nested object, and an Equals overload for its own type that returns False at the first
' field or element that differs. The classes share no state; CAuthCounter and CAuthDataSearch only
' hand copying and comparison down to the objects they own.
Option Strict On

Namespace UserAuth.Parameter

    ''' <summary>
    ''' List of domain information objects for active directory
    ''' </summary>
    ''' 
    <Xml.Serialization.XmlType("ActiveDirectoryDomainInfoList")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Accessor of item
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                ' CollectionBase stores elements as Object, so the getter casts them back; an
                ' index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfo)
                List(index) = Value
            End Set
        End Property

#End Region

#Region "Methods have to override"

        ''' <summary>
        ''' Returns the zero-based position of the new element, which is Count - 1 after the call.
        ''' CollectionBase validation rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove find elements through Object.Equals on the stored items,
        ''' not through the typed Equals that this list's own Equals relies on, so whether they
        ''' match by value depends on how the element type overrides Object.Equals. IndexOf returns
        ''' -1 when nothing matches.
        ''' </summary>
        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' The index may equal Count, which appends; a negative index or one above Count throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value is not in the list instead of
        ''' ignoring it, so check Contains first when absence is possible.
        ''' </summary>
        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a separate list holding each element's Copy in the original order, so adding or
        ''' removing entries on either list does not affect the other.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            Dim copyObj As New CActiveDirectoryDomainInfoList
            Dim i As Integer
            'Copy each data one by one
            For i = 0 To Count - 1
                copyObj.Add(Item(i).Copy)
            Next
            Return copyObj
        End Function

        ''' <summary>
        ''' Order matters: lists holding the same elements in a different order are unequal. Nothing
        ''' gives False, and two empty lists give True because the loop never runs.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then
                    Return False
                End If

                Dim i As Integer
                For i = 0 To Me.Count - 1
                    ' The argument's element compares itself with this list's element, so the
                    ' element type's Equals decides what counts as equal.
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next

            End If
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Parameter for active directory
    ''' </summary>
    <Xml.Serialization.XmlType("ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo
#Region "Constructor"

        ''' <summary>
        ''' Constructor(Exclusive for active directory)
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Domain for active directory
        ''' </summary>
        Private myActiveDirectoryDomain As String = ""
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' Flag to use SRV record to connect to Active directory
        ''' </summary>
        Private myActiveDirectorySRVRecord As String = Boolean.FalseString
        ''' <summary>
        ''' Stored as text for XML, defaulting to Boolean.FalseString; IsActiveDirectorySRVRecord
        ''' reads and writes this same field as a Boolean.
        ''' </summary>
        Public Property ActiveDirectorySRVRecord() As String
            Get
                Return myActiveDirectorySRVRecord
            End Get
            Set(ByVal Value As String)
                myActiveDirectorySRVRecord = Value
            End Set
        End Property

        ''' <summary>
        ''' domain controller host name
        ''' </summary>
        Private myActiveDirectoryDCHostName As String = ""

        Public Property ActiveDirectoryDCHostName() As String
            Get
                Return myActiveDirectoryDCHostName
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDCHostName = Value
            End Set
        End Property

        ''' <summary>
        ''' Site name for Active Directory
        ''' </summary>
        Private myActiveDirectorySiteName As String = ""
        Public Property ActiveDirectorySiteName() As String
            Get
                Return myActiveDirectorySiteName
            End Get
            Set(ByVal Value As String)
                myActiveDirectorySiteName = Value
            End Set
        End Property

        ''' <summary>
        ''' Response timeout for Active Directory
        ''' </summary>
        Private myActiveDirectoryTimeout As String = "60"
        ''' <summary>
        ''' Defaults to the text 60; any string is accepted here and is only ever compared as text
        ''' in Equals.
        ''' </summary>
        Public Property ActiveDirectoryTimeout() As String
            Get
                Return myActiveDirectoryTimeout
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryTimeout = Value
            End Set
        End Property
#End Region

#Region "Methods have to override"

        ''' <summary>
        ''' Copies all five string properties; strings are immutable, so the copy and the original
        ''' cannot affect each other through them.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryInfo
            Dim copyObj As New CActiveDirectoryInfo

            With copyObj
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                .ActiveDirectoryTimeout = Me.ActiveDirectoryTimeout
                .ActiveDirectorySiteName = Me.ActiveDirectorySiteName
                .ActiveDirectoryDCHostName = Me.ActiveDirectoryDCHostName
                .ActiveDirectorySRVRecord = Me.ActiveDirectorySRVRecord
            End With

            Return copyObj
        End Function

        ''' <summary>
        ''' Precondition: objInfo and this object's string properties are not Nothing, because their
        ''' members are called directly; the CType casts to the parameter's own type and changes
        ''' nothing. Four fields are compared ordinally and case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            With CType(objInfo, CActiveDirectoryInfo)
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryTimeout.Equals(.ActiveDirectoryTimeout) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryDCHostName.Equals(.ActiveDirectoryDCHostName) = False Then
                    Return False
                End If
                If Me.ActiveDirectorySiteName.Equals(.ActiveDirectorySiteName) = False Then
                    Return False
                End If
                ' The SRV flag alone is compared after ToLower, so a True written by the Boolean
                ' setter matches a true read from XML.
                If Me.ActiveDirectorySRVRecord.ToLower().Equals(.ActiveDirectorySRVRecord.ToLower()) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Helper Functions"

        ''' <summary>
        ''' Is Active Directory SRV Record
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsActiveDirectorySRVRecord() As Boolean
            Get
                ' Empty or Nothing reads as False instead of reaching the CBool conversion.
                If String.IsNullOrEmpty(Me.myActiveDirectorySRVRecord) Then
                    Return False
                End If
                ' CBool accepts True or False in any casing and also numeric text, where any
                ' non-zero number is True; other text throws InvalidCastException.
                Return CBool(Me.myActiveDirectorySRVRecord)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields True or False, so after this setter the field holds one
                ' of those two spellings.
                Me.myActiveDirectorySRVRecord = CStr(Value)
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Ticket for active directory
    ''' </summary>
    <Xml.Serialization.XmlType("ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' reusable time
        ''' </summary>
        Private myReusableTime As String = "60"

        ''' <summary>
        ''' The XML element takes the property name ReusableTimeV2, not the field name; the default
        ''' is the text 60 and nothing checks it is numeric.
        ''' </summary>
        Public Property ReusableTimeV2() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal Value As String)
                myReusableTime = Value
            End Set
        End Property

#End Region

#Region "Methods have to override"

        Public Function Copy() As CActiveDirectoryTicket
            Dim copyObj As New CActiveDirectoryTicket

            With copyObj
                .ReusableTimeV2 = Me.ReusableTimeV2
            End With

            Return copyObj
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the single field; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With CType(objInfo, CActiveDirectoryTicket)
                If Me.ReusableTimeV2.Equals(.ReusableTimeV2) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Address range
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="CommonMode", TypeName:="AddressRange")> _
    Public Class CAddressRange

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' All three start empty, which IsInit already treats as the unset state.
        ''' </summary>
        Private myIndex As String = ""
        Private myStartAddress As String = ""
        Private myEndAddress As String = ""
        ''' <summary>
        ''' Marker for an unset address: ClearRange writes it, and IsInit accepts it alongside an
        ''' empty string.
        ''' </summary>
        Private Const INITIAL_RANGE As String = "0.0.0.0"

        ''' <summary>
        ''' Index is held as text like the addresses and is left untouched by ClearRange.
        ''' </summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property StartAddress() As String
            Get
                Return Me.myStartAddress
            End Get
            Set(ByVal Value As String)
                Me.myStartAddress = Value
            End Set
        End Property

        Public Property EndAddress() As String
            Get
                Return Me.myEndAddress
            End Get
            Set(ByVal Value As String)
                Me.myEndAddress = Value
            End Set
        End Property

#End Region

#Region "Method"

        Public Function Copy() As CAddressRange
            Dim copyObj As New CAddressRange

            With copyObj
                .Index = Me.Index
                .StartAddress = Me.StartAddress
                .EndAddress = Me.EndAddress
            End With

            Return copyObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAddressRange) As Boolean
            With CType(objInfo, CAddressRange)
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.StartAddress.Equals(.StartAddress) = False Then
                    Return False
                End If
                If Me.EndAddress.Equals(.EndAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Writes the backing fields directly and leaves Index as it was.
        ''' </summary>
        Public Sub ClearRange()
            Me.myStartAddress = INITIAL_RANGE
            Me.myEndAddress = INITIAL_RANGE
        End Sub

        Public Function IsInit() As Boolean
            If String.IsNullOrEmpty(Me.myStartAddress) OrElse Me.myStartAddress = INITIAL_RANGE Then
                If String.IsNullOrEmpty(Me.myEndAddress) OrElse Me.myEndAddress = INITIAL_RANGE Then
                    Return True
                End If
            End If
            Return False
        End Function

#End Region

    End Class

    'FTS_Touch_CustomizePattern
    <Xml.Serialization.XmlType("AuthAndPrintSetting")> _
    Public Class CAuthAndPrintSetting

#Region "Constructor"

        ''' <summary>
        ''' Expansion IF setting constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Methods"

        ' Tag definition
        Private myAuthAndPrintEnable As String = FUNC_COMMON_OFF
        ''' <summary>
        ''' Defaults: both switches Off, public user job Print, action Single, default action
        ''' MainDisplay. The constants below name the values the class knows, but every property
        ''' accepts any string.
        ''' </summary>
        Private myPublicUserJob As String = PUBLICUSERJOB_Print
        Private myAuthAndPrintAction As String = AUTHANDPRINTACTION_Single
        Private myAuthActionForceToBasicDisplay As String = FUNC_COMMON_OFF
        Private myAuthDefaultAction As String = AUTHDEFAULTACTION_MainDisplay
        'Setting data
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        Public Const PUBLICUSERJOB_Print As String = "Print"
        Public Const PUBLICUSERJOB_Store As String = "Store"
        Public Const AUTHANDPRINTACTION_All As String = "All"
        Public Const AUTHANDPRINTACTION_Single As String = "Single"

        Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"
        Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"
        Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"
        Public Const AUTHDEFAULTACTION_PrintAndForceToBasicDisplay As String = "PrintAndForceToBasicDisplay"

        Public Property AuthAndPrintEnable() As String
            Get
                Return Me.myAuthAndPrintEnable
            End Get
            Set(ByVal Value As String)
                Me.myAuthAndPrintEnable = Value
            End Set
        End Property

        Public Property PublicUserJob() As String
            Get
                Return Me.myPublicUserJob
            End Get
            Set(ByVal Value As String)
                Me.myPublicUserJob = Value
            End Set
        End Property
        Public Property AuthAndPrintAction() As String
            Get
                Return Me.myAuthAndPrintAction
            End Get
            Set(ByVal Value As String)
                Me.myAuthAndPrintAction = Value
            End Set
        End Property
        Public Property AuthActionForceToBasicDisplay() As String
            Get
                Return Me.myAuthActionForceToBasicDisplay
            End Get
            Set(ByVal Value As String)
                Me.myAuthActionForceToBasicDisplay = Value
            End Set
        End Property
        Public Property AuthDefaultAction() As String
            Get
                Return Me.myAuthDefaultAction
            End Get
            Set(ByVal Value As String)
                Me.myAuthDefaultAction = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies the five stored strings; the Boolean helpers need no copying because they read
        ''' these same fields.
        ''' </summary>
        Public Function Copy() As CAuthAndPrintSetting
            Dim copyObj As New CAuthAndPrintSetting

            With copyObj
                .AuthAndPrintEnable = Me.AuthAndPrintEnable
                .PublicUserJob = Me.PublicUserJob
                .AuthAndPrintAction = Me.AuthAndPrintAction
                .AuthActionForceToBasicDisplay = Me.AuthActionForceToBasicDisplay
                .AuthDefaultAction = Me.AuthDefaultAction
            End With

            Return copyObj
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison: AuthAndPrintEnable values on and On are unequal here
        ''' although IsAuthAndPrintEnable reads both as True. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthAndPrintSetting) As Boolean
            With CType(objInfo, CAuthAndPrintSetting)
                If Me.AuthAndPrintEnable.Equals(.AuthAndPrintEnable) = False Then
                    Return False
                End If
                If Me.PublicUserJob.Equals(.PublicUserJob) = False Then
                    Return False
                End If
                If Me.AuthAndPrintAction.Equals(.AuthAndPrintAction) = False Then
                    Return False
                End If
                If Me.AuthActionForceToBasicDisplay.Equals(.AuthActionForceToBasicDisplay) = False Then
                    Return False
                End If
                If Me.AuthDefaultAction.Equals(.AuthDefaultAction) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Helper functions"

        ' Tag definition

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthAndPrintEnable() As Boolean
            Get
                ' Nothing or empty counts as disabled.
                If Me.myAuthAndPrintEnable Is Nothing OrElse Me.myAuthAndPrintEnable.Length = 0 Then
                    Return False
                End If
                ' Case-insensitive match against On: On, ON and on give True; Off, any other text,
                ' or On with surrounding spaces give False.
                If Me.myAuthAndPrintEnable.ToUpper().Equals(FUNC_COMMON_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the canonical spellings, so after this setter Equals and the Boolean view
                ' agree.
                If Value = True Then
                    Me.myAuthAndPrintEnable = FUNC_COMMON_ON
                Else
                    Me.myAuthAndPrintEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rules as IsAuthAndPrintEnable, applied to AuthActionForceToBasicDisplay; XmlIgnore
        ''' keeps both Boolean views out of the XML so only the string field is written.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthActionForceToBasicDisplay() As Boolean
            Get
                If Me.myAuthActionForceToBasicDisplay Is Nothing OrElse Me.myAuthActionForceToBasicDisplay.Length = 0 Then
                    Return False
                End If
                If Me.myAuthActionForceToBasicDisplay.ToUpper().Equals(FUNC_COMMON_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myAuthActionForceToBasicDisplay = FUNC_COMMON_ON
                Else
                    Me.myAuthActionForceToBasicDisplay = FUNC_COMMON_OFF
                End If
            End Set
        End Property


#End Region

    End Class

    ''' <summary>
    ''' Auth Counter
    ''' </summary>
    <Xml.Serialization.XmlType("AuthCounter")> _
    Public Class CAuthCounter

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' User or Device Management card No such as ID ex)'000001'
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthNo As String = ""
        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal Value As String)
                Me.myAuthNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Kind of authentication ex)User, Device Management...
        ''' </summary>
        Private myUserType As String = "User"
        ''' <summary>
        ''' The field initializer gives User, but SetDefault sets an empty string instead.
        ''' </summary>
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal Value As String)
                Me.myUserType = Value
            End Set
        End Property

        ''' <summary>
        ''' Total counter List (Call CTypeCounterCollection
        ''' </summary>
        ''' <remarks></remarks>
        Private myTotalCounterList As CTypeCounterCollection = New CTypeCounterCollection
        ''' <summary>
        ''' Each counter collection is created together with the object, so the getters return an
        ''' empty collection on a new instance; Copy, Equals, SetDefault's callers and the counter
        ''' helpers all require these properties to stay non-Nothing.
        ''' </summary>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return Me.myTotalCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myTotalCounterList = Value
            End Set
        End Property


        ''' <summary>
        ''' Total counter information
        ''' </summary>
        ''' <remarks></remarks>
        Private myTotalCounterData As CTotalCounterData = New CTotalCounterData
        Public Property TotalCounterData() As CTotalCounterData
            Get
                Return Me.myTotalCounterData
            End Get
            Set(ByVal Value As CTotalCounterData)
                Me.myTotalCounterData = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy counter list (Call CTypeCounterCollection)
        ''' </summary>
        ''' <remarks></remarks>
        Private myCopyCounterList As CTypeCounterCollection = New CTypeCounterCollection
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return Me.myCopyCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myCopyCounterList = Value
            End Set
        End Property

        ''' <summary>
        ''' Printer counter list (Call CTypeCounterCollection)
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintCounterList As CTypeCounterCollection = New CTypeCounterCollection
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return Me.myPrintCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myPrintCounterList = Value
            End Set
        End Property

        ''' <summary>
        ''' Scan Fax counter list  (Call CTypeCounterCollection)
        ''' </summary>
        ''' <remarks></remarks>
        Private myScanFaxCounterList As CTypeCounterCollection = New CTypeCounterCollection
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return Me.myScanFaxCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myScanFaxCounterList = Value
            End Set
        End Property

        ''' <summary>
        ''' Other counter list   (Call CTypeCounterCollection)
        ''' </summary>
        ''' <remarks></remarks>
        Private myOtherCounterList As CTypeCounterCollection = New CTypeCounterCollection
        Public Property OtherCounterList() As CTypeCounterCollection
            Get
                Return Me.myOtherCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myOtherCounterList = Value
            End Set
        End Property

        ''' <summary>
        ''' Total counter for Size list   (Call CSizeCounterCollection)
        ''' </summary>
        ''' <remarks></remarks>
        Private myTotalSizeCounterList As CSizeCounterCollection = New CSizeCounterCollection
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return Me.myTotalSizeCounterList
            End Get
            Set(ByVal Value As CSizeCounterCollection)
                Me.myTotalSizeCounterList = Value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' Each nested collection and the total counter data are set to the result of their own
        ''' Copy rather than to the same reference, while the two strings are copied directly.
        ''' </summary>
        Public Function Copy() As CAuthCounter
            Dim copyObj As New CAuthCounter

            With copyObj
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .TotalCounterList = Me.TotalCounterList.Copy()
                .CopyCounterList = Me.CopyCounterList.Copy
                .PrintCounterList = Me.PrintCounterList.Copy
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
                .TotalCounterData = Me.TotalCounterData.Copy
                .OtherCounterList = Me.OtherCounterList.Copy
            End With

            Return copyObj
        End Function


        ''' <summary>
        ''' Compares the two strings ordinally, then hands each collection and the total counter
        ''' data to its own Equals; the first difference returns False. objInfo and every nested
        ''' object must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            With CType(objInfo, CAuthCounter)
                If Me.AuthNo.Equals(.AuthNo) = False Then
                    Return False
                End If
                If Me.UserType.Equals(.UserType) = False Then
                    Return False
                End If
                If Me.TotalCounterList.Equals(.TotalCounterList) = False Then
                    Return False
                End If
                If Me.CopyCounterList.Equals(.CopyCounterList) = False Then
                    Return False
                End If
                If Me.PrintCounterList.Equals(.PrintCounterList) = False Then
                    Return False
                End If
                If Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) = False Then
                    Return False
                End If
                If Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) = False Then
                    Return False
                End If
                If Me.TotalCounterData.Equals(.TotalCounterData) = False Then
                    Return False
                End If
                If Me.OtherCounterList.Equals(.OtherCounterList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Replaces every collection with a new empty one instead of clearing it, so references a
        ''' caller obtained earlier through the properties keep the old counters and are no longer
        ''' attached to this object.
        ''' </summary>
        Public Sub SetDefault()

            ' Auth Counter
            Me.myAuthNo = ""
            ' Because this differs from the initializer User, an object after SetDefault is not
            ' Equals to a newly constructed one.
            Me.myUserType = ""

            ' Total counter List
            Me.myTotalCounterList = New CTypeCounterCollection()

            ' Copy counter list
            Me.myCopyCounterList = New CTypeCounterCollection()

            ' Printer counter list
            Me.myPrintCounterList = New CTypeCounterCollection()

            ' Scan Fax counter list
            Me.myScanFaxCounterList = New CTypeCounterCollection()

            ' Total counter for Size list(file size or dot size
            Me.myTotalSizeCounterList = New CSizeCounterCollection()

            ' Total counter information
            Me.myTotalCounterData = New CTotalCounterData()

            ' Other counter list
            Me.myOtherCounterList = New CTypeCounterCollection()

        End Sub

#End Region

#Region "Helper Functions"

        'Total counter of Monochrome
        <System.Xml.Serialization.XmlIgnore()> _
        Public Overloads ReadOnly Property TotalCounter(ByVal IsMonochrom As Boolean) As String
            Get
                ' The monochrome total is Bw parsed as ULong. Anything that is not a non-negative
                ' whole number, including Nothing, yields "0" instead of an error.
                If IsMonochrom = True Then
                    Dim Return_Value As ULong = 0
                    Dim current_value As ULong = 0
                    ' Example: a Bw value of 00150 parses to 150 and is returned as 150, so
                    ' leading zeros are dropped on this path.
                    If ULong.TryParse(CType(Me.myTotalCounterList.GetCounterValue("Bw"), String), _
                                 current_value) = True Then
                        Return_Value = current_value
                    End If
                    Return CStr(Return_Value)
                Else
                    ' The non-monochrome path returns the Total value as stored, without parsing,
                    ' so it can be empty or non-numeric text unlike the monochrome result.
                    Return Me.myTotalCounterList.GetCounterValue("Total")
                End If
            End Get
        End Property

        'Overload Function of ColorCounter.
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get

                ' ColorManage decides where mono-color and bi-color counts go: under Black only
                ' FullColor is reported, otherwise FullColor, MonoColor and BiColor are summed.
                ' Example: FullColor 40, MonoColor 5, BiColor 3 gives 40 under Black and 48
                ' otherwise. The match is case-sensitive, and sColorManage and its ColorManage
                ' must not be Nothing.
                If sColorManage.ColorManage.Equals("Black") Then
                    ' CType from text to Long throws InvalidCastException for an empty or
                    ' non-numeric counter value, unlike TotalCounter's TryParse, which falls back
                    ' to 0.
                    Dim value As Long = CType(myTotalCounterList.GetCounterValue("FullColor"), Long)
                    Return CStr(value)
                Else
                    Dim value As Long = CType(myTotalCounterList.GetCounterValue("FullColor"), Long) + _
                             CType(myTotalCounterList.GetCounterValue("MonoColor"), Long) + _
                             CType(myTotalCounterList.GetCounterValue("BiColor"), Long)
                    Return CStr(value)
                End If
            End Get
        End Property

        'Overload Function of Monochrome Counter.
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' Mirror of ColorCounter: under Black the mono-color and bi-color counts join Bw,
                ' otherwise Bw alone is returned. Example: Bw 100, MonoColor 5, BiColor 3 gives
                ' 108 under Black and 100 otherwise; for the same ColorManage, ColorCounter and
                ' BwCounter add up to FullColor + Bw + MonoColor + BiColor.
                If sColorManage.ColorManage.Equals("Black") Then
                    Dim value As Long = CType(Me.myTotalCounterList.GetCounterValue("Bw"), Long) + _
                                        CType(Me.myTotalCounterList.GetCounterValue("MonoColor"), Long) + _
                                        CType(Me.myTotalCounterList.GetCounterValue("BiColor"), Long)
                    Return CStr(value)
                Else
                    ' Returned as stored text without parsing, so it may keep leading zeros or be
                    ' empty, whereas the Black branch returns a computed number.
                    Return Me.myTotalCounterList.GetCounterValue("Bw")
                End If
            End Get
        End Property

#End Region

    End Class

    'FTS_Touch_CustomizePattern
    Public Class CAuthCustomPattern

#Region "Constructor"

        ''' <summary>
        ''' Customize pattern setting constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"
        ''' <summary>
        ''' Starts disabled with the Basic pattern. With no XmlType attribute on the class,
        ''' XmlSerializer uses the class name itself as the type name.
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Private myCustomPattern As String = CustomPattern_Basic
        ' Setting data
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Pattern names the class knows; CustomPattern accepts any string and nothing maps it onto
        ''' these values.
        ''' </summary>
        Public Const CustomPattern_Full As String = "Full"
        Public Const CustomPattern_Standard As String = "Standard"
        Public Const CustomPattern_Basic As String = "Basic"
        Public Const CustomPattern_Custom1 As String = "Custom1"
        Public Const CustomPattern_Custom2 As String = "Custom2"
        Public Const CustomPattern_Custom3 As String = "Custom3"

        ''' <summary>
        ''' Raw text for XML; IsEnable reads and writes this same field.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property CustomPattern() As String
            Get
                Return Me.myCustomPattern
            End Get
            Set(ByVal Value As String)
                Me.myCustomPattern = Value
            End Set
        End Property

#End Region

#Region "Method"

        Public Function Copy() As CAuthCustomPattern
            Dim copyObj As New CAuthCustomPattern

            With copyObj
                .Enable = Me.Enable
                .CustomPattern = Me.CustomPattern
            End With

            Return copyObj
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of both fields; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPattern) As Boolean
            With CType(objInfo, CAuthCustomPattern)
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.CustomPattern.Equals(.CustomPattern) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Helper Functions"

        ''' <summary>
        ''' The flag of customize pattern function activation
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading repairs an empty or Nothing Enable to Off, so this getter changes the
                ' object: Enable reads Off afterwards, and Equals against an object still holding
                ' an empty string then returns False.
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = COMMON_OFF
                End If
                ' Unlike IsAuthAndPrintEnable and CAuthDataSearch.IsEnable, this match is
                ' case-sensitive: on or ON reads as False.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class


    ''' <summary>
    ''' Auth Data
    ''' </summary>
    ''' 
    <Xml.Serialization.XmlType("AuthData")> _
    Public Class CAuthData

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        '''  Max number of Auth Data
        ''' </summary>
        Private myMaxAuthData As String = "0"

        ''' <summary>
        ''' Counts are kept as text, default 0; nothing here checks that either is numeric or that
        ''' ExistAuthData stays within MaxAuthData.
        ''' </summary>
        Public Property MaxAuthData() As String
            Get
                Return myMaxAuthData
            End Get
            Set(ByVal Value As String)
                myMaxAuthData = Value
            End Set
        End Property

        ''' <summary>
        ''' Number of auth data existed
        ''' </summary>
        Private myExistAuthData As String = "0"
        Public Property ExistAuthData() As String
            Get
                Return myExistAuthData
            End Get
            Set(ByVal Value As String)
                myExistAuthData = Value
            End Set
        End Property

#End Region

#Region "Methods have to override"

        Public Function Copy() As CAuthData
            Dim copyObj As New CAuthData

            With copyObj
                .MaxAuthData = Me.MaxAuthData
                .ExistAuthData = Me.ExistAuthData
            End With

            Return copyObj
        End Function

        ''' <summary>
        ''' Ordinal comparison, so 0 and 00 are unequal even though they denote the same count.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthData) As Boolean
            With CType(objInfo, CAuthData)
                If Me.MaxAuthData.Equals(.MaxAuthData) = False Then
                    Return False
                End If

                If Me.ExistAuthData.Equals(.ExistAuthData) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
    '2016.06.20 add start
    ''' <summary>
    ''' Application Setting at Card (AuthDataSearch)
    ''' </summary>
    <Xml.Serialization.XmlType("AuthDataSearch")> _
    Public Class CAuthDataSearch

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Fields"
        ''' <summary>
        ''' Enable starts Off, and the nested server and card-write settings are created up front,
        ''' so their properties return objects even on a new instance.
        ''' </summary>
        Private myEnable As String = FUNC_COMMON_OFF
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"
        Private myServerSetting As New CAuthDataSearchServerSetting
        Private myCardInformationWriteSetting As New CCardInformationWriteSetting()
        ''' <summary>
        ''' Edit state starts NotRegistered; since XmlSerializer runs the constructor and field
        ''' initializers, a deserialized object starts NotRegistered as well.
        ''' </summary>
        Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
#End Region

#Region "Properties"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="ServerSetting")> _
        Public Property ServerSetting() As CAuthDataSearchServerSetting
            Get
                Return Me.myServerSetting
            End Get
            Set(ByVal Value As CAuthDataSearchServerSetting)
                Me.myServerSetting = Value
            End Set
        End Property

        Public Property CardInformationWriteSetting() As CCardInformationWriteSetting
            Get
                Return Me.myCardInformationWriteSetting
            End Get
            Set(ByVal Value As CCardInformationWriteSetting)
                Me.myCardInformationWriteSetting = Value
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>
        ''' EditFlag is carried over along with the settings, so a copy reports the same IsError and
        ''' IsEdited results; the nested settings are set to their own Copy results.
        ''' </summary>
        Public Function Copy() As CAuthDataSearch
            Dim copyObj As New CAuthDataSearch

            With copyObj
                .Enable = Me.Enable
                .ServerSetting = Me.ServerSetting.Copy()
                .EditFlag = Me.EditFlag
                .CardInformationWriteSetting = Me.CardInformationWriteSetting.Copy()
            End With

            Return copyObj
        End Function

        ''' <summary>
        ''' EditFlag is copied but not compared: two objects that differ only in edit state are
        ''' Equals. Enable is compared case-sensitively, so on and On differ here although IsEnable
        ''' treats them alike.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearch) As Boolean
            With CType(objInfo, CAuthDataSearch)
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.ServerSetting.Equals(.ServerSetting) = False Then
                    Return False
                End If
                If Me.CardInformationWriteSetting.Equals(.CardInformationWriteSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Helper Functions"
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rules as IsAuthAndPrintEnable: Nothing or empty is False, On in any casing
                ' is True, and the setter writes On or Off.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Return False
                End If
                If Me.myEnable.ToUpper().Equals(FUNC_COMMON_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = FUNC_COMMON_ON
                Else
                    Me.myEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the edit state out of the XML, so it exists only in memory and passes
        ''' between objects only through Copy or this setter.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' True only for OnError and OnErrorDuplicate; every other EEditFlag value, NotRegistered
        ''' included, is not an error.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError, _
                    DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' True only for Modified; OnError, OnErrorDuplicate and NotRegistered all give False, so
        ''' IsEdited and IsError are never both True.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region
    End Class
    '2016.06.20 add end


End Namespace
