Imports System.Collections.Specialized
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace Address

#Region "CAbbrCollection"
    ''' <summary>
    ''' Collection of abbreviations.
    ''' </summary>
    <Serializable()> _
   <XmlType(Namespace:="DataObjectV51.Device.Address")> _
Public Class CAbbrCollection
        Inherits CollectionBase
        Implements ICopyPastable

        ' Public Constant
        Public Const COUNT_MAX As Integer = 2000 ' Count max.

#Region " Define: Constructor "
        ''' <summary>
        ''' Default Constructor
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region " Define: Property and Its Methods "
        ''' <summary>
        ''' Get/Set AbbrNo object.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                Return CType(List.Item(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add AbbrNo object at the last of collection.
        ''' </summary>
        Public Function Add(ByVal value As CAbbr) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Get the index position of AbbrNo object.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert new AbbrNo object at the position of index.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, CType(value, CAbbr))
        End Sub

        ''' <summary>
        ''' Remove AbbrNo object from the collection.
        ''' </summary>
        Public Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Check the location of AbbrNo object.
        ''' True if AbbrNo is found in the collection; otherwise, false.
        ''' </summary>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            ' If value is not of type AbbrNo, this will return false.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Return a copy of object.
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            Dim pObject As New CAbbrCollection
            Dim i As Integer

            ' Each element is replaced by its own Copy() result, in the same order, so the two
            ' collections share no list.
            For i = 0 To Count - 1
                pObject.Add(Item(i).Copy())
            Next

            Copy = pObject
        End Function

        ''' <summary>
        ''' Check whether two CAbbrCollection objects have the same value.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            ' The comparison is by position: the same items in a different order compare unequal.
            Dim i As Integer

            If objInfo Is Nothing Then
                Equals = False
            ElseIf objInfo.Count <> Me.Count Then
                Equals = False
            Else
                ' Each item is checked with the other collection's element as receiver, so
                ' objInfo's items must not be Nothing.
                For i = 0 To Count - 1
                    If Not (objInfo.Item(i).Equals(Item(i))) Then
                        Equals = False
                        Exit Function
                    End If
                Next
                Equals = True
            End If
        End Function

        ''' <summary>
        ''' Get entry data count.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim MyCount As Integer = 0
            Dim index As Integer

            For index = 0 To Count - 1
                ' Only Registered entries are counted. Appended and Modified are not, although
                ' IsEntry treats them as live.
                If Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    MyCount += 1
                End If
            Next

            GetEntryCount = MyCount
        End Function

        ''' <summary>
        ''' Get entry data count.
        ''' </summary>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer

            ' A Nothing or empty send mode returns 0 without scanning the list.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                GetEntryCount = 0
            Else
                Dim MyCount As Integer = 0
                Dim index As Integer

                For index = 0 To Count - 1
                    ' AndAlso means SendConfiguration is read only for Registered entries. The
                    ' send mode comparison is exact and case-sensitive.
                    If Item(index).EditFlag = CEnumDefine.EEditFlag.Registered AndAlso _
                        CountSendMode.Equals(Item(index).SendConfiguration.AddressInfo.SendMode) Then
                        MyCount += 1
                    End If
                Next

                GetEntryCount = MyCount
            End If
        End Function

        ''' <summary>
        ''' Check whether abbreviation is illegal.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim index As Integer

            ' The scan stops at the first entry in an error state; an empty collection gives
            ' False.
            For index = 0 To Count - 1
                If Item(index).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Check whether abbreviation is edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim index As Integer

            ' The scan stops at the first edited entry; an empty collection gives False.
            For index = 0 To Count - 1
                If Item(index).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Get AbbrNo object by Abbreviation Number.
        ''' </summary>
        ''' <remarks>
        ''' Return AbbrNo if found; otherwise, return Nothing.
        ''' </remarks>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                Dim index As Integer

                For index = 0 To Count - 1
                    ' key must not be Nothing. The search is linear and returns the first match;
                    ' with duplicate numbers, later entries are never returned.
                    If key.Equals(Item(index).AbbrNo) Then
                        Return Item(index)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Get object key.
        ''' </summary>
        ''' <returns>Key string(don't change to Const)</returns>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Dim strLocal As String
            strLocal = "DataObjectV51"
            VersionKey = strLocal
        End Function

        ''' <summary>
        ''' Clone an instance of this object
        ''' </summary>
        ''' <returns>New instance</returns>
        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' Same result as Copy(), returned as Object.
            Dim myClone As CAbbrCollection = Copy()
            Clone = myClone
        End Function

        ''' <summary>
        ''' Serialize this object
        ''' </summary>
        ''' <param name="info">Serializable information </param>
        ''' <param name="context">Serializable streaming information</param>
        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            info.SetType(GetType(CAbbrCollection))
        End Sub

        ''' <summary>
        ''' Return data count in Data array
        ''' </summary>
        ''' <returns>Data count in Data array</returns>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Always equal to Count.
            Return Count
        End Function

        ''' <summary>
        ''' S/MIME AbbrNo count.
        ''' </summary>
        ''' <returns>S/MIME AbbrNo count</returns>
        Public Function GetSmimeDataCount() As Integer
            ' This local Count hides the collection's Count property for the rest of this
            ' function.
            Dim Count As Integer = 0
            Dim TObj As CAbbr

            ' For Each casts each element to CAbbr, so any other type stored through the untyped
            ' list would throw here.
            For Each TObj In List
                ' Each entry counts at most once: a certificate in either place is enough, and
                ' having both still adds 1. The Nothing checks must come before Length.
                If (TObj.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso TObj.SendConfiguration.AddressInfo.CertificationData.Length > 0) _
                 OrElse (TObj.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing AndAlso TObj.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0) _
                Then
                    Count = Count + 1        '' Counts only the import data.
                End If
            Next TObj

            GetSmimeDataCount = Count
        End Function

#End Region

    End Class
#End Region

#Region "CAddressConfiguration"
    <XmlType(Namespace:="DataObjectV51.Device.Address")> _
Public Class CAddressConfiguration

#Region " Define: Members "
        Private mySupport As String '[String]Voice group name.
        Private myMaxValue As String '[String]Optional group No.Voice over internet protocol.
        Private myUserEdit As String '[String]Optional PinCode
#End Region

#Region " Define: Constructor/Destructor "
        ''' <summary>
        ''' Default constructor
        ''' </summary>
        Public Sub New()
            'Unit:CInfo.mySupport:Default Value
            mySupport = ""

            'Unit:CInfo.myMaxValue:Default Value
            myMaxValue = ""

            'Unit:CInfo.myUserEdit:Default Value
            myUserEdit = ""
        End Sub
#End Region

#Region " Define: Property and Its Methods "

        ''' <summary>
        ''' Get/Set mySupport.
        ''' </summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myMaxValue.
        ''' </summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myUserEdit.
        ''' </summary>
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

        ''' <summary>
        ''' Return a copy of instance.
        ''' </summary>
        ''' <returns>Optional PinCode registration information.CAbbr.AddressConfiguration1.UserEdit</returns>
        Public Function Copy() As CAddressConfiguration
            'Unit:CInfo.Copy():New object
            Dim pObjectInfo As CAddressConfiguration = New CAddressConfiguration

            With pObjectInfo
                'Copy value from value-type fields
                .Support = Me.Support
                ' Strings are immutable, so assigning them is enough to keep the copy independent.
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With

            'Unit:CInfo.Copy():Return 
            Return pObjectInfo
        End Function

        ''' <summary>
        ''' Check whether instances has the same value.
        ''' </summary>
        ''' <returns>true:value is equals/false:value is different</returns>
        ''' <define>DataObjectV51.System.CAddressConfiguration</define>
        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            Dim pObject As CAddressConfiguration
            pObject = objInfo

            ' String.Equals here is ordinal and case-sensitive. objInfo and each string field must
            ' not be Nothing.
            If Me.Support.Equals(pObject.Support) = False Then
                Equals = False
                Exit Function
            End If

            If Me.MaxValue.Equals(pObject.MaxValue) = False Then
                Equals = False
                Exit Function
            End If

            If Me.UserEdit.Equals(pObject.UserEdit) = False Then
                Equals = False
                Exit Function
            End If

            pObject = Nothing
            Return True
        End Function

#End Region
    End Class
#End Region

#Region "CCopyConfiguration"
    <XmlType(Namespace:="DataObjectV51.Device.Address")> _
Public Class CCopyConfiguration

#Region " Define: Members "
        Private mySupport As String      '[ENUM]Whether or not optional groups are provided in Modify/Copy modes.
        Private myMaxValue As String      '[ENUM]Specifies the maximum number of destinations that can be registered in an optional group 
#End Region

#Region " Define: Constructor/Destructor "

        ''' <summary>
        ''' Default constructor
        ''' </summary>
        Public Sub New()
            'Unit:CCopyConfiguration.mySupport:Default Value
            mySupport = ""

            'Unit:CCopyConfiguration.myMaxValue:Default Value
            myMaxValue = ""
        End Sub
#End Region

#Region " Define: Property and Its Methods "

        ''' <summary>
        ''' Get/Set mySupport.
        ''' </summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myMaxValue.
        ''' </summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Return a copy of instance.
        ''' </summary>
        ''' <returns>Copy configuration information.CAbbr.CopyConfiguration</returns>
        Public Function Copy() As CCopyConfiguration
            'Unit:CCopyConfiguration.Copy():New object
            Dim pObjectInfo As CCopyConfiguration = New CCopyConfiguration

            With pObjectInfo
                'Copy value from value-type fields
                .Support = Me.Support
                ' Strings are immutable, so plain assignment is enough for an independent copy.
                .MaxValue = Me.MaxValue
            End With

            'Unit:CCopyConfiguration.Copy():Return 
            Return pObjectInfo
        End Function


        ''' <summary>
        ''' Check whether instances has the same value.
        ''' </summary>
        ''' <returns>true:value is equals/false:value is different</returns>
        ''' <define>DataObjectV51.System.CCopyConfiguration</define>
        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            Dim pObject As CCopyConfiguration
            pObject = objInfo

            ' Ordinal, case-sensitive comparison. objInfo and both string fields must not be
            ' Nothing.
            If Me.Support.Equals(pObject.Support) = False Then
                Equals = False
                Exit Function
            End If
            If Me.MaxValue.Equals(pObject.MaxValue) = False Then
                Equals = False
                Exit Function
            End If

            pObject = Nothing
            Return True
        End Function

#End Region

    End Class
#End Region

#Region "CDefulatAddressSetting"
    <XmlType(Namespace:="DataObjectV51.Device.Address")> _
Public Class CDefulatAddressSetting

#Region " Define: Member  "
        '[ENUM]Default setting program information about scan
        Private myDefaultScanJob As CProgramKey = New CProgramKey()
        '[ENUM]Default setting program information about fax
        Private myDefaultFaxJob As CProgramKey = New CProgramKey()
        '[ENUM]Default item of filling FAX program
        Private myDefaultSendJob As Parameter.CSendJobInf = New Parameter.CSendJobInf()
#End Region

#Region " Define: Property and Its Methods "

        ''' <summary>
        ''' Get/Set myDefaultScanJob.
        ''' </summary>
        Public Property DefaultScanJob() As CProgramKey

            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myDefaultFaxJob.
        ''' </summary>
        Public Property DefaultFaxJob() As CProgramKey

            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myDefaultSendJob.
        ''' </summary>

        Public Property DefaultSendJob() As Parameter.CSendJobInf

            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As Parameter.CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property

#End Region

#Region " Define: Constructor/Destructor "
        ''' <summary>
        ''' Default constructor
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region " Define: Method "
        ''' <summary>
        ''' Copy the instance.
        ''' </summary>
        ''' <returns>Return a copy of instance</returns>
        Public Function Copy() As CDefulatAddressSetting
            'Unit:CDefulatAddressSetting.Copy():New object
            Dim pObjectInfo As CDefulatAddressSetting = New CDefulatAddressSetting

            With pObjectInfo
                'Copy value from object fields
                .DefaultScanJob = Me.DefaultScanJob.Copy()
                ' Each member is copied through its own Copy(). The field initializers create all
                ' three members, but the setters accept Nothing, and a Nothing member throws here.
                .DefaultFaxJob = Me.DefaultFaxJob.Copy()
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With

            'Unit:CDefulatAddressSetting.Copy() 
            Return pObjectInfo
        End Function


        ''' <summary>
        ''' Check whether instances has the same value.
        ''' </summary>
        ''' <returns>true:value is equals/false:value is different</returns>
        ''' <define>DataObjectV51.System.CDefulatAddressSetting</define>
        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            Dim pObject As CDefulatAddressSetting
            pObject = objInfo

            ' objInfo must not be Nothing, and the member objects on this side must not be Nothing
            ' either.
            If Me.DefaultScanJob.Equals(pObject.DefaultScanJob) = False Then
                Equals = False
                Exit Function
            End If
            If Me.DefaultFaxJob.Equals(pObject.DefaultFaxJob) = False Then
                Equals = False
                Exit Function
            End If
            If Me.DefaultSendJob.Equals(pObject.DefaultSendJob) = False Then
                Equals = False
                Exit Function
            End If

            pObject = Nothing
            Return True
        End Function
#End Region

    End Class
#End Region

#Region "CGroupAbbr"
    <XmlType(TypeName:="GroupAbbr")> _
Public Class CGroupAbbr

#Region " Define: Constants "
        '[ENUM]Indicates the data model to which this object applies.
        Public Const Model_Monochrome As String = "Monochrome"
        '[ENUM]Indicates the data model to which this object applies.
        Public Const Model_Color As String = "Color"

        '[ENUM]Transmission type.
        Public Const SEND_GROUP_SCAN As String = "Scan"
        '[ENUM]Transmission type.
        Public Const SEND_GROUP_FAX As String = "Fax"

        '[INT] Public Constant length of number.
        Public Const LENGTH_NUMBER As Integer = 3

        '[ENUM]Specifies how the icon data for a optional group is determined.
        Public Const IMAGE_NOTSET As String = "NotSet"
        '[ENUM]Specifies how the icon data for a optional group is determined.
        Public Const IMAGE_ICON As String = "Icon"

        '[ENUM]Switch On or Off.
        Public Const COMMON_ON As String = "On"
        '[ENUM]Switch On or Off.
        Public Const COMMON_OFF As String = "Off"

        '[ENUM]Language
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        '[ENUM]Language
        Public Const Language_Other As String = "Other"

#End Region

#Region " Define: Members "
        Private myGroupAbbrNo As String '[String]Registration number of the optional group
        Private myName As String '[String]Display name for the optional group.
        Private myFurigana As String ' [String] Kini/pronunciation
        Private myLanguage As String ' [ENUM] ['Zh_Cn', 'Other'] Language
        Private mySearchKey As String '[String]Search key of abbreviations
        Private myWellUse As String '[ENUM] [On/Off] Whether or not this item is available for easy searching.
        Private mySendGroup As String '[ENUM]Indicates the delivery type with which the optional group is valid.
        Private myAbbrNoList As Parameter.CAbbrNoList '[List object]Provides a list of abbreviation numbers.
        Private myEditFlag As CEnumDefine.EEditFlag '[ENUM]Edit flag. ["Registered","OnError","Modified","OnErrorDuplicate","Appended","Deleted","NotRegistered"]
        Private myModel As String '[Enum]Indicates the data model to which this object applies.
        Private myReferLicence As Parameter.CReferLicence
        Private myAddressKind As String     '[ENUM]Usage way
        Private myImageType As String   '[ENUM]Specifies how the icon data for a optional group is determined.
        Private myIconID As String  '[String]Optional Group icon type
#End Region

#Region " Define: Constructor/Destructor "
        ''' <summary>
        ''' Default constructor
        ''' </summary>
        Public Sub New()
            ' These defaults differ from SetDefault in one place: AddressKind stays "" here.
            MyBase.New()

            'Unit:CGroupAbbr.myGroupAbbrNo:Default value
            myGroupAbbrNo = ""

            'Unit:CGroupAbbr.myName:Default value
            myName = ""

            'Unit:CGroupAbbr.myFurigana:Default value
            myFurigana = String.Empty

            'Unit:CGroupAbbr.myLanguage:Default value
            myLanguage = Language_Other

            'Unit:CGroupAbbr.mySearchKey:Default value
            mySearchKey = ""

            'Unit:CGroupAbbr.myWellUse:Default value
            myWellUse = COMMON_OFF

            'Unit:CGroupAbbr.mySendGroup:Default value
            mySendGroup = ""

            'Unit:CGroupAbbr.myAbbrNoList:New object
            myAbbrNoList = New Parameter.CAbbrNoList()

            'Unit:CGroupAbbr.myEditFlag:Default value
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered

            'Unit:CGroupAbbr.myModel:Default Value
            myModel = Model_Monochrome

            'Unit:CGroupAbbr.myReferLicence:New Object
            myReferLicence = New Parameter.CReferLicence

            'Unit:CGroupAbbr.myAddressKind:Default Value
            myAddressKind = ""

            'Unit:CGroupAbbr.myImageType:Default Value
            myImageType = IMAGE_ICON

            'Unit:CGroupAbbr.myIconID:Default Value
            myIconID = "1"
        End Sub
#End Region

#Region " Define: Property and Its Methods "

        ''' <summary>
        ''' Get/Set myGroupAbbrNo.
        ''' </summary>
        Public Property GroupAbbrNo() As String

            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myName.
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
        ''' Get/Set myFurigana.
        ''' </summary>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myLanguage.
        ''' </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set mySearchKey.
        ''' </summary>
        Public Property SearchKey() As String

            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myWellUse.
        ''' </summary>
        Public Property WellUse() As String

            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set mySendGroup.
        ''' </summary>
        Public Property SendGroup() As String

            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myAbbrNoList.
        ''' </summary>
        <XmlArrayItem("AbbrNo")> Public Property AbbrNoList() As Parameter.CAbbrNoList

            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myEditFlag.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag

            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myModel.
        ''' </summary>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myReferLicence.
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myAddressKind.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myImageType.
        ''' </summary>
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set myIconID.
        ''' </summary>
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property

        ''' <summary>
        ''' Return a copy of instance.
        ''' </summary>
        ''' <returns>CGroupAbbr</returns>
        Public Function Copy() As CGroupAbbr
            'Unit:CGroupAbbr.Copy():New object
            Dim pObjectInfo As CGroupAbbr = New CGroupAbbr

            With pObjectInfo
                'Copy value from value-type fields
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                ' EditFlag is carried over, so the copy keeps the same registration or error state
                ' as the source.
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup

                'Copy value from object fields
                .AbbrNoList = Me.AbbrNoList.Copy()

                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy()
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With

            'Unit:CGroupAbbr.Copy() 
            Return pObjectInfo
        End Function

        ''' <summary>
        ''' Check whether instances has the same value.
        ''' </summary>
        ''' <returns>true:value is equals/false:value is different</returns>
        ''' <define>DataObjectV51.System.CGroupAbbr</define>
        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            Dim pObject As CGroupAbbr
            pObject = objInfo

            ' Every field is compared except EditFlag. Two groups that differ only in edit state
            ' compare equal, which lets an edited copy be checked against the stored data. objInfo
            ' must not be Nothing, and neither object's string fields may be Nothing. The setters
            ' accept Nothing even though the constructor sets "".
            If Me.GroupAbbrNo.Equals(pObject.GroupAbbrNo) = False Then
                Equals = False
                Exit Function
            End If
            If Me.Name.Equals(pObject.Name) = False Then
                Equals = False
                Exit Function
            End If
            If Me.Furigana.Equals(pObject.Furigana) = False Then
                Equals = False
                Exit Function
            End If
            If Me.Language.Equals(pObject.Language) = False Then
                Equals = False
                Exit Function
            End If
            If Me.SearchKey.Equals(pObject.SearchKey) = False Then
                Equals = False
                Exit Function
            End If
            If Me.WellUse.Equals(pObject.WellUse) = False Then
                Equals = False
                Exit Function
            End If
            If Me.SendGroup.Equals(pObject.SendGroup) = False Then
                Equals = False
                Exit Function
            End If
            If Me.AbbrNoList.Equals(pObject.AbbrNoList) = False Then
                Equals = False
                Exit Function
            End If
            If Me.Model.Equals(pObject.Model) = False Then
                Equals = False
                Exit Function
            End If
            If Me.ReferLicence.Equals(pObject.ReferLicence) = False Then
                Equals = False
                Exit Function
            End If
            If Me.AddressKind.Equals(pObject.AddressKind) = False Then
                Equals = False
                Exit Function
            End If
            If Me.ImageType.Equals(pObject.ImageType) = False Then
                Equals = False
                Exit Function
            End If
            If Me.IconID.Equals(pObject.IconID) = False Then
                Equals = False
                Exit Function
            End If

            pObject = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Set default value.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' Registration number validation.
            If _DoInit Then
                ' Unit: CGroupAbbr.SetDefault(): Initialize registration number.
                myGroupAbbrNo = ""

                ' Unit: CGroupAbbr.SetDefault(): Initialize edit flag
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            ' Name
            ' Unit: CGroupAbbr.SetDefault(): Default value
            myName = ""

            ' Furigana
            ' Unit: CGroupAbbr.SetDefault(): Default value
            myFurigana = String.Empty

            'Language
            ' Unit: CGroupAbbr.SetDefault(): Default value
            myLanguage = Language_Other

            'Search Key
            ' Unit: CGroupAbbr.SetDefault(): Default value
            mySearchKey = ""

            'Easy Use
            ' Unit: CGroupAbbr.SetDefault(): Default value
            myWellUse = COMMON_OFF

            'Send type
            ' Unit: CGroupAbbr.SetDefault(): Default value
            mySendGroup = ""

            'Lower abbreviation no. list
            ' Unit: CGroupAbbr.SetDefault(): New Object
            myAbbrNoList = New Parameter.CAbbrNoList()

            'Model
            ' Unit: CGroupAbbr.SetDefault(): Default Value
            myModel = Model_Monochrome

            'Refer License
            ' Unit: CGroupAbbr.SetDefault(): Reset to default
            myReferLicence.SetDefault()

            ' Unit: CGroupAbbr.SetDefault(): Initialize address kind
            myAddressKind = "Public"

            ' Unit: CGroupAbbr.SetDefault(): Initialize image type
            myImageType = IMAGE_ICON

            ' Unit: CGroupAbbr.SetDefault(): Initialize icon id
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' Get the group abbr number padded with leading zeros.
        ''' </summary>
        ''' <returns>The string of group abbr number</returns>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' PadLeft only widens and never cuts, so "7" becomes "007" while "1234" is
                ' returned unchanged. An empty or non-numeric number gives "" rather than a padded
                ' value.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
#End Region

#Region " Define: Edit Flag Methods "
        ''' <summary>
        ''' Whether abbreviation is enabled.
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Only Registered, Appended and Modified count as live entries. Deleted,
            ' NotRegistered, the two error states and any other value all give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                    Return True
                Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Whether abbreviation is modified.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Deleted counts as edited although it is not an entry, so a pending deletion
                ' still marks the data as changed.
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Whether abbreviation has error.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Whether abbreviation is existed.
        ''' </summary>
        Public Function IsExist() As Boolean
            ' True for live entries and for the error states; False only for Deleted,
            ' NotRegistered and values outside both lists. Both calls only read myEditFlag, so
            ' using Or rather than OrElse changes nothing.
            Return (IsEntry() Or IsError())
        End Function

#End Region

#Region " Define: Type Classification Methods "
        ''' <summary>
        ''' Whether the sending type is a Group Abbreviation is existed.
        ''' </summary>
        ''' <returns>Return the senddongtype type.</returns>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Exact, case-sensitive match on the send type. The constructor's default "" and any
            ' unknown text map to DoNotCare.
            Dim strCaseTerget = mySendGroup     ' The value of the CAbbr send type.
            Select Case strCaseTerget

                Case SEND_GROUP_SCAN
                    Return CEnumDefine.SendGroupType.Scan

                Case SEND_GROUP_FAX
                    Return CEnumDefine.SendGroupType.Fax

                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' Whether the send type is "Scan".
        ''' </summary>
        ''' <returns>true is valid.</returns>
        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Whether the send type is "Fax".
        ''' </summary>
        ''' <returns>true is valid.</returns>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Get the target mode reception type.
        ''' </summary>
        ''' <returns>Return the senddongtype type.</returns>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Exact, case-sensitive match on the model text.
            Dim strCaseTerget = myModel     ' The value of the CAbbr reception type.
            Select Case strCaseTerget

                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome

                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color

            End Select
        End Function
#End Region

#Region "Package"
        ''' <summary>
        ''' Package Data Name
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection()

        ''' <summary>
        ''' Initialize
        ''' </summary>
        Shared Sub New()
            '' Header Information
            m_PackageDataName.Add("GroupNo")

            ' The order of these names is the column order of GetPackageDataRecord, and both must
            ' list the same 14 columns. Adding, removing or moving a column means changing both
            ' places together, or header and rows will no longer line up.
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")

            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")

            m_PackageDataName.Add("AbbrNoList")

            m_PackageDataName.Add("AddressKind")

            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")

            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")

            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")

        End Sub

        ''' <summary>
        ''' Get Header Information
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            ' Initialize
            Dim header As New StringBuilder()
            ' Stop one short of the last name so it is appended without a trailing tab; the 14
            ' names give 13 tabs. The shared constructor always fills the list, so Count - 1 is
            ' never negative here.
            For num As Integer = 0 To m_PackageDataName.Count - 2
                header.Append(m_PackageDataName(num) & vbTab)
            Next

            ' Last Valued
            header.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return header.ToString()
        End Function

        ''' <summary>
        ''' Get Package Data Record
        ''' </summary>
        ''' <returns>Return Package Data Record</returns>
        Public Function GetPackageDataRecord() As String

            ' Initialize
            Dim result As New StringBuilder()

            ' Group No
            result.Append(Me.GroupAbbrNo + vbTab)

            ' Name
            result.Append(Me.Name + vbTab)

            ' Send Group
            result.Append("Send" + vbTab)

            ' Use Relate
            result.Append(Me.ReferLicence.UseReferLicence + vbTab)

            ' Relate No
            result.Append(Me.ReferLicence.ReferGroupNo + vbTab)

            ' Relate Permission 
            result.Append(Me.ReferLicence.ReferPossibleLevel + vbTab)

            ' Abbr Num
            Dim sbAbbr As New StringBuilder()

            ' Abbreviation numbers are joined with ":" into one field, e.g. "5", "12", "30"
            ' becomes "5:12:30". The loop runs to Count - 2 so the last number gets no separator.
            ' With an empty list the loop does not run (0 To -2) and the field is empty.
            For index As Integer = 0 To Me.AbbrNoList.Count - 2
                sbAbbr.Append(Me.AbbrNoList(index) + ":")
            Next

            ' Last Valued 
            If Me.AbbrNoList.Count > 0 Then
                sbAbbr.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If

            ' The joined list stays a single tab-separated column however many numbers it holds.
            result.Append(sbAbbr.ToString()) ' Last value
            result.Append(vbTab)

            ' Address Type

            result.Append("Public" + vbTab)

            ' Icon Type
            result.Append(Me.ImageType + vbTab)

            ' Icon ID
            result.Append(Me.IconID)
            ' The tab after IconID is appended on its own; the record still has 13 tabs for 14
            ' columns, the same as the header.
            result.Append(vbTab)

            ' Key
            result.Append(Me.SearchKey + vbTab)

            ' Easy Use
            result.Append(Me.WellUse + vbTab)

            ' Furigana
            result.Append(Me.Furigana + vbTab)

            ' Language
            result.Append(Me.Language)

            Return result.ToString()
        End Function

        ''' <summary>
        ''' Easy Use
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Reading this property has a side effect. A Nothing or empty WellUse is rewritten
                ' to "Off" before the test.
                If String.IsNullOrEmpty(myWellUse) Then
                    myWellUse = COMMON_OFF
                End If

                ' The match is exact and case-sensitive, so only "On" reads as True; "on" or any
                ' other text reads as False.
                If myWellUse.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class

    <XmlType(Namespace:="DataObjectV51.Device.Address")> _
  Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ' Public Constant
        Public Const COUNT_MAX As Integer = 2000 ' Count max.

#Region " Define: Constructor "
        ''' <summary>
        ''' Default Constructor
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " Define: Property and Its Methods "
        ''' <summary>
        ''' Get/Set CGroupAbbr object.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List.Item(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add CGroupAbbr object at the last of collection.
        ''' </summary>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Get the index position of AbbrNo object.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert new AbbrNo object at the position of index.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, CType(value, CGroupAbbr))
        End Sub

        ''' <summary>
        ''' Remove AbbrNo object from the collection.
        ''' </summary>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Check the location of AbbrNo object.
        ''' True if AbbrNo is found in the collection; otherwise, false.
        ''' </summary>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Return a copy of object.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim pObject As New CGroupAbbrCollection
            Dim i As Integer

            For i = 0 To Count - 1
                ' Each group is replaced by its Copy(), which carries over EditFlag and copies the
                ' number list.
                pObject.Add(Item(i).Copy())
            Next
            Copy = pObject
        End Function

        ''' <summary>
        ''' Check whether two CGroupAbbrCollection objects have the same value.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Equals = False
            ElseIf objInfo.Count <> Me.Count Then
                Equals = False
            Else
                ' The comparison is by position, so the same groups in a different order compare
                ' unequal. Because CGroupAbbr.Equals skips EditFlag, collections that differ only
                ' in edit states compare equal.
                For i = 0 To Count - 1
                    If Not (objInfo.Item(i).Equals(Item(i))) Then
                        Equals = False
                        Exit Function
                    End If
                Next
                Equals = True
            End If
        End Function

        ''' <summary>
        ''' Get entry data count.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim MyCount As Integer = 0
            Dim index As Integer

            For index = 0 To Count - 1
                ' Only Registered groups are counted; Appended and Modified are not.
                If Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    MyCount += 1
                End If
            Next

            GetEntryCount = MyCount
        End Function

        ''' <summary>
        ''' Check whether abbreviation is illegal.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim index As Integer

            For index = 0 To Count - 1
                ' The scan stops at the first group in an error state.
                If Item(index).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Check whether abbreviation is edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim index As Integer

            For index = 0 To Count - 1
                ' Deleted groups also count as edited here.
                If Item(index).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

#Region "<<Display>>"
        ''' <summary>
        ''' Whether contains the key of group address in collection..
        ''' </summary>
        ''' <returns>
        ''' Return True when contains the key of group address in collection, otherwise, return False
        ''' </returns>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

            ' A Nothing target is treated as not contained rather than raising an error.
            If target Is Nothing Then
                '' If target is nothing, then Return False
                Return False
            End If

            ' A group with no number never matches, even if the collection holds other groups
            ' without a number.
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                '' If the group number is empty, then Return False
                Return False
            End If

            ' Groups are matched by GroupAbbrNo alone, exact and case-sensitive, not by reference
            ' or by the other fields. The first hit ends the scan.
            For index As Integer = 0 To Count - 1
                ''	Check GroupAbbrNo is equals or not
                If target.GroupAbbrNo.Equals(Me.Item(index).GroupAbbrNo) Then
                    ''	Equals then Return true
                    Return True
                End If
            Next

            ''	UnEquals then Return False
            Return False
        End Function
#End Region
    End Class

#End Region

End Namespace
