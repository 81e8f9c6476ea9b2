' Models a group record (number, name, send group, a CAbbrNoList, target model and licence
' reference) and an ordered collection of such records, both shaped for XML serialization. Each
' record carries an EEditFlag, and the predicates IsEntry, IsEdited and IsError sort it into
' states; the collection runs those predicates across its items. Copy builds deep copies through
' the nested objects' own Copy methods, while Equals compares content only and ignores the edit
' flag. SendGroup and Model hold fixed tokens ("Scan", "Fax", "Monochrome", "Color"), and the
' WhatIsMy* methods turn them into enum values.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace Address

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Address")> _
    Public Class CGroupAbbr

        Private myGroupAbbrNo As String
        Private myName As String
        Private mySendGroup As String
        ''' <summary>
        ''' SetDefault replaces this list rather than clearing it, so a reference taken earlier
        ''' still points at the old contents.
        ''' </summary>
        Private myAbbrNoList As CAbbrNoList
        ''' <summary>
        ''' Read by IsEntry, IsEdited and IsError. A new object starts as NotRegistered.
        ''' </summary>
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' Expected to hold one of the Model_* tokens; WhatIsMyTargetModel maps only those two
        ''' strings.
        ''' </summary>
        Private myModel As String
        Private myReferLicence As CReferLicence

        ''' <summary>
        ''' Model and SendGroup are matched against these exact strings, so a stored value must
        ''' equal them character for character to be recognised.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' Has the same value as the literal width 3 that DispGroupAbbrNo pads to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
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

        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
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

        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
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
        ''' Strings start empty rather than Nothing, and both nested objects are created here, so
        ''' Copy, Equals and SetDefault can call members on a freshly built object.
        ''' </summary>
        Public Sub New()
            myGroupAbbrNo = ""
            myName = ""
            mySendGroup = ""
            myAbbrNoList = New CAbbrNoList
            myEditFlag = EEditFlag.NotRegistered
            myModel = Model_Monochrome
            myReferLicence = New CReferLicence
        End Sub

        ''' <summary>
        ''' Strings are assigned directly because they are immutable. AbbrNoList and ReferLicence go
        ''' through their own Copy, so changing the clone's nested objects does not touch this one.
        ''' EditFlag is copied even though Equals ignores it.
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim objClone As New CGroupAbbr

            With objClone
                .GroupAbbrNo = GroupAbbrNo
                .Name = Name
                .EditFlag = EditFlag
                .SendGroup = SendGroup
                .AbbrNoList = AbbrNoList.Copy
                .Model = Model
                .ReferLicence = ReferLicence.Copy

            End With

            Return objClone

        End Function

        ''' <summary>
        ''' Compares fields in turn and returns on the first difference, using ordinal String.Equals
        ''' for strings. EditFlag is not compared, so a Registered record and a Modified record with
        ''' the same content are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If GroupAbbrNo.Equals(.GroupAbbrNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If SendGroup.Equals(.SendGroup) = False Then Return False
                If AbbrNoList.Equals(.AbbrNoList) = False Then Return False
                If Model.Equals(.Model) = False Then Return False
                If ReferLicence.Equals(.ReferLicence) = False Then Return False
            End With


            Return True
        End Function

        ''' <summary>
        ''' With _DoInit True the number and edit flag are also cleared, giving a blank unregistered
        ''' record. With False a record numbered "5" and flagged Registered keeps "5" and
        ''' Registered, but its content is blanked.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                myGroupAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            mySendGroup = ""
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome
            ' Reset in place, unlike AbbrNoList above, so anyone holding this same CReferLicence
            ' sees the reset.
            myReferLicence.SetDefault()
        End Sub

        ''' <summary>
        ''' XmlIgnore keeps this derived value out of the XML; only GroupAbbrNo is stored.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' A numeric number is zero-padded to three characters: "7" gives "007" and "42"
                ' gives "042", while "1234" is returned unchanged. A non-numeric or empty number
                ' displays as an empty string.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns True for Modified, Appended and Registered. NotRegistered, Deleted and the two
        ''' error flags return False.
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
        ''' Returns True for Modified, Appended and Deleted. Registered on its own does not count as
        ''' edited.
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
            ' Or evaluates both calls. Among the flags these predicates test, only NotRegistered
            ' and Deleted give False.
            Return IsEntry() Or IsError()
        End Function

        Public Function WhatIsMySendGroup() As SendGroupType
            ' Any other string, including an empty one, maps to DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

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
        ''' Reads myModel. Only the Model_Monochrome and Model_Color tokens are mapped.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case myModel
                Case Model_Monochrome
                    Return TargetModelType.Monochrome
                Case Model_Color
                    Return TargetModelType.Color
            End Select
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Upper bound published for callers; Add does not check it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' Casts out of the untyped CollectionBase list. The setter replaces the item at that
        ''' position.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use Object.Equals. CGroupAbbr only overloads Equals and
        ''' does not override it, so these methods match by reference, not by content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each item is copied with CGroupAbbr.Copy, so editing the clone's items leaves these
        ''' items untouched.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim objClone As New CGroupAbbrCollection

            For i As Integer = 0 To Count - 1
                objClone.Add(Me.Item(i).Copy)
            Next

            Return objClone
        End Function

        ''' <summary>
        ''' Items are compared position by position, so the same records in a different order are
        ''' unequal. Edit flags are not compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' For equality check, if object or Count are not equal, returns false.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Counts only items whose flag is exactly Registered. Modified and Appended items, which
        ''' IsEntry accepts, are not counted. For example, flags Registered, Modified and Deleted
        ''' give 1.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim _Count As Integer = 0

            For i As Integer = 0 To Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    _Count += 1
                End If
            Next

            Return _Count

        End Function

        ''' <summary>
        ''' Returns at the first item in an error state. An empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsError() = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Uses the same early-exit scan to find any Modified, Appended or Deleted item.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsEdited() = True Then
                    Return True
                End If
            Next

            Return False
        End Function

    End Class
End Namespace
