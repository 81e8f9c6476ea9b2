' Holds per-user usage counters: an authorization number, a user type, four counter collections by
' type (total, copy, print, scan/fax) and one total collection by size. Copy and Equals go through
' each collection's own Copy and Equals, so copies are deep and the comparison is field by field.
' TotalCounter, ColorCounter and BwCounter pick named values out of the total list on each read.
' They are excluded from XML, so only the underlying lists are serialized.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
''' <summary>
''' user authentication counter information
''' </summary>
<XmlTypeAttribute(Namespace := "DataObject.Device.UserAuth.Parameter") > _
Public Class CAuthCounter

    ''' <summary>
    ''' user authentication counter information members
    ''' </summary>

    Private myAuthNo As String
    Private myUserType As String

    ''' <summary>
    ''' Every list is created both in the constructor and in SetDefault. None is Nothing unless a
    ''' caller assigns Nothing through a setter, and Copy and Equals depend on that.
    ''' </summary>
    Private myTotalCounterList As CTypeCounterCollection
    Private myCopyCounterList As CTypeCounterCollection
    Private myPrintCounterList As CTypeCounterCollection
    Private myScanFaxCounterList As CTypeCounterCollection
    Private myTotalSizeCounterList As CSizeCounterCollection

    ''' <summary>
    ''' authorized number
    ''' </summary>
    Public Property AuthNo() As String
        Set(ByVal value As String)
            myAuthNo = value
        End Set
        Get
            Return Me.myAuthNo
        End Get
    End Property

    ''' <summary>
    ''' user type
    ''' </summary>
    Public Property UserType() As String
        Set(ByVal value As String)
            myUserType = value
        End Set
        Get
            Return Me.myUserType
        End Get
    End Property

    ''' <summary>
    ''' total counter list
    ''' </summary>
    Public Property TotalCounterList() As CTypeCounterCollection
        Set(ByVal value As CTypeCounterCollection)
            Me.myTotalCounterList = value
        End Set
        Get
            Return Me.myTotalCounterList
        End Get
    End Property

    ''' <summary>
    ''' copy counters list
    ''' </summary>
    Public Property CopyCounterList() As CTypeCounterCollection
        Set(ByVal value As CTypeCounterCollection)
            Me.myCopyCounterList = value
        End Set
        Get
            Return Me.myCopyCounterList
        End Get
    End Property

    ''' <summary>
    ''' print counters list
    ''' </summary>
    Public Property PrintCounterList() As CTypeCounterCollection
        Set(ByVal value As CTypeCounterCollection)
            Me.myPrintCounterList = value
        End Set
        Get
            Return Me.myPrintCounterList
        End Get
    End Property

    ''' <summary>
    ''' scan/fax counters list
    ''' </summary>
    Public Property ScanFaxCounterList() As CTypeCounterCollection
        Set(ByVal value As CTypeCounterCollection)
            Me.myScanFaxCounterList = value
        End Set
        Get
            Return Me.myScanFaxCounterList
        End Get
    End Property

    ''' <summary>
    ''' total size counter list
    ''' </summary>
    Public Property TotalSizeCounterList() As CSizeCounterCollection
        Set(ByVal value As CSizeCounterCollection)
            Me.myTotalSizeCounterList = value
        End Set
        Get
            Return Me.myTotalSizeCounterList
        End Get
    End Property

    ''' <summary>
    ''' default constructor
    ''' </summary>
    Public Sub New()
        myAuthNo = ""
        ' A new object gets the user type "User", whereas SetDefault clears it to an empty string.
        ' A fresh object and a reset one therefore do not compare equal.
        myUserType = "User"

        myTotalCounterList = New CTypeCounterCollection()
        myCopyCounterList = New CTypeCounterCollection()
        myPrintCounterList = New CTypeCounterCollection()
        myScanFaxCounterList = New CTypeCounterCollection()
        myTotalSizeCounterList = New CSizeCounterCollection()
    End Sub

    ''' <summary>
    ''' copy function
    ''' </summary>
    ''' <returns>CAuthCounter</returns>
    Public Function Copy() As CAuthCounter
        ' The strings are immutable and can be shared. The lists go through their own Copy, so the
        ' two objects never share counter data.
        Dim newObj As New CAuthCounter()
        With newObj
            .AuthNo = Me.AuthNo
            .UserType = Me.UserType

            .TotalCounterList = Me.TotalCounterList.Copy()
            .CopyCounterList = Me.CopyCounterList.Copy()
            .PrintCounterList = Me.PrintCounterList.Copy()
            .ScanFaxCounterList = Me.ScanFaxCounterList.Copy()
            .TotalSizeCounterList = Me.TotalSizeCounterList.Copy()
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' equals
    ''' </summary>
    ''' <param name="objInfo">object to compare</param>
    ''' <returns>TRUE : equals, FALSE : else</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
        With objInfo
            ' objInfo must not be Nothing. Each check returns at the first difference, comparing
            ' strings ordinally and lists through their own Equals.
            If Not Me.AuthNo.Equals(.AuthNo) Then Return False
            If Not Me.UserType.Equals(.UserType) Then Return False

            If Not Me.TotalCounterList.Equals(.TotalCounterList) Then Return False
            If Not Me.CopyCounterList.Equals(.CopyCounterList) Then Return False
            If Not Me.PrintCounterList.Equals(.PrintCounterList) Then Return False
            If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False
            If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False
            Return True
        End With
    End Function

    ''' <summary>
    ''' setting default value
    ''' </summary>
    Public Sub SetDefault()
        myAuthNo = ""
        myUserType = ""

        ' The lists are replaced with new empty ones instead of being cleared. A list obtained
        ' earlier from a getter keeps its old counters and is no longer attached to this object.
        myTotalCounterList = New CTypeCounterCollection()
        myCopyCounterList = New CTypeCounterCollection()
        myPrintCounterList = New CTypeCounterCollection()
        myScanFaxCounterList = New CTypeCounterCollection()
        myTotalSizeCounterList = New CSizeCounterCollection()
    End Sub

    ''' <summary>
    ''' total counter
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    <XmlIgnore()> _
    Public ReadOnly Property TotalCounter() As String
        Get
            ' Derived on every read from the entry named "Total" in the total counter list; it is
            ' never stored on its own.
            TotalCounter = myTotalCounterList.GetCounterValue("Total")
        End Get
    End Property

    ''' <summary>
    ''' color counter
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    <XmlIgnore()> _
    Public ReadOnly Property ColorCounter() As String
        Get
            ' Reads the "FullColor" entry of the same total list, not the copy or print lists.
            Return myTotalCounterList.GetCounterValue("FullColor")
        End Get
    End Property

    ''' <summary>
    ''' bw counter
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    <XmlIgnore()> _
    Public ReadOnly Property BwCounter() As String
        Get
            ' Reads the "Bw" entry of the total list, so all three derived values come from the
            ' same collection.
            Return myTotalCounterList.GetCounterValue("Bw")
        End Get
    End Property
End Class
End Namespace
