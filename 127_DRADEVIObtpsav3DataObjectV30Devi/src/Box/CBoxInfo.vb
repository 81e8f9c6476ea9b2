' Models a box record and the parts it is built from. CBoxInfo holds identifiers, passwords,
' limits and server data as strings, plus a CCommonBoxInf for name and attribute and a CCreateInf
' for creator and creation time. CBulletinBoardBoxList is a typed list of CBoxInfo records. Every
' class follows the same pattern: New fills each field with a default or a fresh child object,
' Copy rebuilds the tree by calling each child's Copy, and Equals walks the same tree, comparing
' strings as case-sensitive text and children through their own Equals.
Imports System
Imports System.Xml.Serialization

Namespace Box
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.Box")> _
Public Class CBoxInfo
#Region "Member Variable"
    Private myBoxID As String
    Private myComInf As CCommonBoxInf
    Private myPassword As String
    Private mySearchKey As String
    Private myWellUse As String
    Private myCommunicationPassword As String
    Private myLifeTime As String
    Private myCreateInf As CCreateInf
    Private myValidPassword As String
    Private myNumberOfFile As String
    Private myServerName As String
    Private myTrackID As String
#End Region

#Region "Property"
    Public Property BoxID() As String
        Get
            Return myBoxID
        End Get
        Set(ByVal Value As String)
            myBoxID = Value
        End Set
    End Property

    Public Property ComInf() As CCommonBoxInf
        Get
            Return myComInf
        End Get
        Set(ByVal Value As CCommonBoxInf)
            myComInf = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return myPassword
        End Get
        Set(ByVal Value As String)
            myPassword = Value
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

    Public Property CommunicationPassword() As String
        Get
            Return myCommunicationPassword
        End Get
        Set(ByVal Value As String)
            myCommunicationPassword = Value
        End Set
    End Property

    Public Property LifeTime() As String
        Get
            Return myLifeTime
        End Get
        Set(ByVal Value As String)
            myLifeTime = Value
        End Set
    End Property

    Public Property CreateInf() As CCreateInf
        Get
            Return myCreateInf
        End Get
        Set(ByVal Value As CCreateInf)
            myCreateInf = Value
        End Set
    End Property

    Public Property ValidPassword() As String
        Get
            Return myValidPassword
        End Get
        Set(ByVal Value As String)
            myValidPassword = Value
        End Set
    End Property
    Public Property NumberOfFile() As String
        Get
            Return myNumberOfFile
        End Get
        Set(ByVal Value As String)
            myNumberOfFile = Value
        End Set
    End Property

    Public Property ServerName() As String
        Get
            Return myServerName
        End Get
        Set(ByVal Value As String)
            myServerName = Value
        End Set
    End Property
    Public Property TrackID() As String
        Get
            Return myTrackID
        End Get
        Set(ByVal Value As String)
            myTrackID = Value
        End Set
    End Property
#End Region

#Region "New"
    ''' <summary>
    ''' The child objects are created here so that Copy and Equals can dereference ComInf and
    ''' CreateInf without checks. XmlSerializer runs this constructor first, so elements missing
    ''' from the XML keep these defaults.
    ''' </summary>
    Public Sub New()
        myBoxID = ""
        myComInf = New CCommonBoxInf
        myPassword = ""
        mySearchKey = "Other"
        myWellUse = "False"
        myCommunicationPassword = ""
        myLifeTime = "0"
        myCreateInf = New CCreateInf
        myValidPassword = ""
        myNumberOfFile = ""
        myServerName = ""
        myTrackID = ""
    End Sub

#End Region

    ''' <summary>
    ''' Strings are immutable, so only ComInf and CreateInf need their own Copy. The result shares
    ''' neither child object with this record.
    ''' </summary>
    Public Function Copy() As CBoxInfo
        Dim objCopy As New CBoxInfo
        With objCopy
            .BoxID = BoxID
            .ComInf = ComInf.Copy
            .Password = Password
            .SearchKey = SearchKey
            .WellUse = WellUse
            .CommunicationPassword = CommunicationPassword
            .LifeTime = LifeTime
            .CreateInf = CreateInf.Copy
            .ValidPassword = ValidPassword
            .NumberOfFile = NumberOfFile
            .ServerName = ServerName
            .TrackID = TrackID
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Compares all twelve fields in declaration order and returns False at the first difference.
    ''' The password fields are part of the comparison, so two records that differ only in a stored
    ''' password are unequal. objInfo and every field on both sides must be non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
        With objInfo
            If Not Me.BoxID.Equals(.BoxID) Then Return False
            If Not Me.ComInf.Equals(.ComInf) Then Return False
            If Not Me.Password.Equals(.Password) Then Return False
            If Not Me.SearchKey.Equals(.SearchKey) Then Return False
            If Not Me.WellUse.Equals(.WellUse) Then Return False
            If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then Return False
            If Not Me.LifeTime.Equals(.LifeTime) Then Return False
            If Not Me.CreateInf.Equals(.CreateInf) Then Return False
            If Not Me.ValidPassword.Equals(.ValidPassword) Then Return False
            If Not Me.NumberOfFile.Equals(.NumberOfFile) Then Return False
            If Not Me.ServerName.Equals(.ServerName) Then Return False
            If Not Me.TrackID.Equals(.TrackID) Then Return False
        End With
        Return True
    End Function
End Class

''' <summary>
''' A typed wrapper over the inner list of CollectionBase. Its typed indexer and Add let
''' XmlSerializer read and write it as a sequence of CBoxInfo.
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.Box")> _
Public Class CBulletinBoardBoxList
    Inherits CollectionBase

#Region "Property"

    Default Public Property Item(ByVal index As Integer) As CBoxInfo
        Get
            Return CType(list.Item(index), CBoxInfo)
        End Get
        Set(ByVal Value As CBoxInfo)
            list.Item(index) = Value
        End Set
    End Property

#End Region

#Region "Shred Method"

    ''' <summary>
    ''' Add, IndexOf, Insert, Remove and Contains pass straight to the inner list, which finds items
    ''' with Object.Equals. CBoxInfo does not override it, so lookups and Remove match only the same
    ''' instance, not a copy with equal values.
    ''' </summary>
    Public Function Add(ByVal value As CBoxInfo) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CBoxInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CBoxInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CBoxInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Builds a new list of per-record copies in the same order, so edits made through the copy
    ''' never reach this list's records.
    ''' </summary>
    Public Function Copy() As CBulletinBoardBoxList
        Dim objCopy As New CBulletinBoardBoxList
        For i As Integer = 0 To Me.Count - 1
            objCopy.Add(Me.Item(i).Copy)
        Next
        Return objCopy
    End Function

    ''' <summary>
    ''' A Nothing argument returns False. Otherwise the counts must match, and records are compared
    ''' pairwise by index with the value Equals of CBoxInfo, so the same records in another order
    ''' count as unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            If Not objInfo(i).Equals(Me(i)) Then Return False
        Next
        Return True
    End Function
#End Region
End Class

''' <summary>
''' Holds the name and the attribute settings of a box; CBoxInfo reaches it through ComInf.
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.Box")> _
Public Class CCommonBoxInf

#Region "Member Variable"
    Private myBoxName As String
    Private myBoxAttribute As CBoxAttribute
#End Region

#Region "Property"
    Public Property BoxName() As String
        Get
            Return myBoxName
        End Get
        Set(ByVal Value As String)
            myBoxName = Value
        End Set
    End Property

    Public Property BoxAttribute() As CBoxAttribute
        Get
            Return myBoxAttribute
        End Get
        Set(ByVal Value As CBoxAttribute)
            myBoxAttribute = Value
        End Set
    End Property
#End Region

#Region "New"
    Public Sub New()
        myBoxName = ""
        ' Created in New so that Copy and Equals can dereference BoxAttribute. Its own defaults
        ' make a new box a public user box.
        myBoxAttribute = New CBoxAttribute
    End Sub
#End Region

    Public Function Copy() As CCommonBoxInf
        Dim objCopy As New CCommonBoxInf
        With objCopy
            .BoxName = BoxName
            .BoxAttribute = BoxAttribute.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' objInfo and both fields must be non-Nothing. The attribute comparison runs only when the
    ''' names already match.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
        With objInfo
            If Not Me.BoxName.Equals(.BoxName) Then Return False
            If Not Me.BoxAttribute.Equals(.BoxAttribute) Then Return False
        End With
        Return True
    End Function
End Class

''' <summary>
''' Records who created a box and when; CBoxInfo reaches it through CreateInf.
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.Box")> _
Public Class CCreateInf

#Region "Member Variable"
    Private myUserName As String
    Private myCreatorName As String
    Private myTime As DataObjectV30.Device.Common.CCommonTime
#End Region

#Region "Property"
    Public Property UserName() As String
        Get
            Return myUserName
        End Get
        Set(ByVal Value As String)
            myUserName = Value
        End Set
    End Property

    Public Property CreatorName() As String
        Get
            Return myCreatorName
        End Get
        Set(ByVal Value As String)
            myCreatorName = Value
        End Set
    End Property

    Public Property Time() As DataObjectV30.Device.Common.CCommonTime
        Get
            Return myTime
        End Get
        Set(ByVal Value As DataObjectV30.Device.Common.CCommonTime)
            myTime = Value
        End Set
    End Property

#End Region

#Region "New"
    Public Sub New()
        myUserName = ""
        myCreatorName = ""
        ' The time object is created here so that Copy and Equals can call into it without a null
        ' check.
        myTime = New DataObjectV30.Device.Common.CCommonTime
    End Sub
#End Region

    Public Function Copy() As CCreateInf
        Dim objCopy As New CCreateInf
        With objCopy
            .UserName = UserName
            .CreatorName = CreatorName
            ' The time is copied through its own Copy, so the new record does not hold this
            ' record's time object.
            .Time = Time.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Checks user name, then creator name, then time, and stops at the first difference. objInfo
    ''' must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
        With objInfo
            If Not Me.UserName.Equals(.UserName) Then Return False
            If Not Me.CreatorName.Equals(.CreatorName) Then Return False
            If Not Me.Time.Equals(.Time) Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
