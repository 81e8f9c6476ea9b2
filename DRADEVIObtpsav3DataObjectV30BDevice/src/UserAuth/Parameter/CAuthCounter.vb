' Holds one authenticated account's usage counters as an XML-serializable object: account number,
' user type, four per-type counter collections (total, copy, print, scan/fax) and one size-based
' collection. A new instance starts with empty collections and user type "User"; Copy and Equals
' walk all seven members, and SetDefault resets them. The read-only TotalCounter, ColorCounter and
' BwCounter look up entries of the total collection by key and are kept out of the XML.
Namespace UserAuth.Parameter
''' <summary>
''' [4.4.0.0] Add Composite Function Limit Counter
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
Public Class CAuthCounter

    ''' <summary>
    ''' These initializers, not the empty constructor, give a new instance its starting state, and
    ''' each collection starts empty so the properties are non-Nothing until a setter replaces them.
    ''' </summary>
    Private myAuthNo As String = ""
    Private myUserType As String = "User"
    Private myTotalCounterList As New CTypeCounterCollection
    Private myCopyCounterList As New CTypeCounterCollection
    Private myPrintCounterList As New CTypeCounterCollection
    Private myScanFaxCounterList As New CTypeCounterCollection
    Private myTotalSizeCounterList As New CSizeCounterCollection

#Region "Property"

    ''' <summary>認証アカウントID</summary>
    Public Property AuthNo() As String
        Get
            Return myAuthNo
        End Get
        Set(ByVal Value As String)
            myAuthNo = Value
        End Set
    End Property

    ''' <summary>ユーザータイプ</summary>
    Public Property UserType() As String
        Get
            Return myUserType
        End Get
        Set(ByVal Value As String)
            myUserType = Value
        End Set
    End Property

    ''' <summary>TotalCounter</summary>
    Public Property TotalCounterList() As CTypeCounterCollection
        Get
            Return myTotalCounterList
        End Get
        Set(ByVal Value As CTypeCounterCollection)
            myTotalCounterList = Value
        End Set
    End Property

    ''' <summary>CopyCounter</summary>
    Public Property CopyCounterList() As CTypeCounterCollection
        Get
            Return myCopyCounterList
        End Get
        Set(ByVal Value As CTypeCounterCollection)
            myCopyCounterList = Value
        End Set
    End Property

    ''' <summary>PrintCounter</summary>
    Public Property PrintCounterList() As CTypeCounterCollection
        Get
            Return myPrintCounterList
        End Get
        Set(ByVal value As CTypeCounterCollection)
            myPrintCounterList = value
        End Set
    End Property

    ''' <summary>ScanFaxCounter</summary>
    Public Property ScanFaxCounterList() As CTypeCounterCollection
        Get
            Return myScanFaxCounterList
        End Get
        Set(ByVal Value As CTypeCounterCollection)
            myScanFaxCounterList = Value
        End Set
    End Property

    ''' <summary>TotalSizeCounter</summary>
    Public Property TotalSizeCounterList() As CSizeCounterCollection
        Get
            Return myTotalSizeCounterList
        End Get
        Set(ByVal Value As CSizeCounterCollection)
            myTotalSizeCounterList = Value
        End Set
    End Property

#End Region

#Region "インスタンス設定"

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor; deserialized values then
    ''' overwrite the initializer defaults wherever the XML supplies them.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each collection is taken through that collection's own Copy instead of assigning this
    ''' object's reference, so the two objects do not share collection instances through these
    ''' properties.
    ''' </summary>
    Public Function Copy() As CAuthCounter
        Dim objNewInfo As New CAuthCounter

        With objNewInfo
            .AuthNo = Me.AuthNo
            .UserType = Me.UserType
            .TotalCounterList = Me.TotalCounterList.Copy()
            .CopyCounterList = Me.CopyCounterList.Copy()
            .PrintCounterList = Me.PrintCounterList.Copy()
            .ScanFaxCounterList = Me.ScanFaxCounterList.Copy()
            .TotalSizeCounterList = Me.TotalSizeCounterList.Copy()
        End With

        Return objNewInfo
    End Function

    Public Function Equals(ByVal objInfo As CAuthCounter) As Boolean

        ' Checks run in declaration order and stop at the first difference. objInfo, this object's
        ' strings and its collections must be non-Nothing, and the strings compare ordinally and
        ' case-sensitively; how two collections are judged equal is up to their own Equals.
        With objInfo
            If Me.AuthNo.Equals(.AuthNo) = False Then Return False
            If Me.UserType.Equals(.UserType) = False Then Return False
            If Me.TotalCounterList.Equals(.TotalCounterList) = False Then Return False
            If Me.CopyCounterList.Equals(.CopyCounterList) = False Then Return False
            If Me.PrintCounterList.Equals(.PrintCounterList) = False Then Return False
            If Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) = False Then Return False
            If Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) = False Then Return False
        End With

        Return True

    End Function

#End Region

    ''' <summary>設定項目を全てデフォルト化する。 </summary>
    Public Sub SetDefault()
        myAuthNo = ""
        ' Unlike a new instance, whose UserType is "User", this leaves UserType empty, so a reset
        ' object and a freshly constructed one are not Equal.
        myUserType = ""
        ' New collections replace the old ones, so a caller still holding a previous collection
        ' keeps its contents, but that collection is no longer attached to this object.
        myTotalCounterList = New CTypeCounterCollection
        myCopyCounterList = New CTypeCounterCollection
        myPrintCounterList = New CTypeCounterCollection
        myScanFaxCounterList = New CTypeCounterCollection
        myTotalSizeCounterList = New CSizeCounterCollection
    End Sub

    ''' <summary>トータルカウンター</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property TotalCounter() As String
        Get
            ' Reads the entry keyed "Total" from the total collection; the result for a missing
            ' key depends on GetCounterValue. Replacing TotalCounterList changes what this and the
            ' other two derived counters return.
            Return myTotalCounterList.GetCounterValue("Total")
        End Get
    End Property

    ''' <summary>カラーカウンター</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property ColorCounter() As String
        Get
            ' Same lookup with the key "FullColor".
            Return myTotalCounterList.GetCounterValue("FullColor")
        End Get
    End Property

    ''' <summary>白黒カウンター</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property BwCounter() As String
        Get
            ' Same lookup with the key "Bw".
            Return myTotalCounterList.GetCounterValue("Bw")
        End Get
    End Property

End Class
End Namespace
