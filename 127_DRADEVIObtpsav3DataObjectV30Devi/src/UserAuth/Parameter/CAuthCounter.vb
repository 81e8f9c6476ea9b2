' Holds usage counters for one authenticated user: its number and type as text, four per-function
' type counter lists and one size counter list. The constructor creates every list, so Copy,
' Equals and the read-only counter properties can use them directly. Copy duplicates each list
' through its own Copy, and Equals compares all seven members in turn. TotalCounter, ColorCounter
' and BwCounter are derived lookups into the total type list and are left out of XML.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth.Parameter")> _
    Public Class CAuthCounter

#Region "Member Variable"
        ''' <summary>
        ''' Both the number and the type are kept as text and compared as text.
        ''' </summary>
        Private myAuthNo As String
        Private myUserType As String
        Private myTotalCounterList As CTypeCounterCollection
        Private myCopyCounterList As CTypeCounterCollection
        Private myPrintCounterList As CTypeCounterCollection
        Private myScanFaxCounterList As CTypeCounterCollection
        Private myTotalSizeCounterList As CSizeCounterCollection
#End Region

#Region " Property "

        ''' <summary>
        ''' User No 
        ''' </summary>
        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal Value As String)
                Me.myAuthNo = Value
            End Set
        End Property

        ''' <summary>
        ''' User Type 
        ''' </summary>
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal Value As String)
                Me.myUserType = Value
            End Set
        End Property
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return Me.myTotalCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myTotalCounterList = Value
            End Set
        End Property

        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return Me.myCopyCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myCopyCounterList = Value
            End Set
        End Property

        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return Me.myPrintCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myPrintCounterList = Value
            End Set
        End Property

        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return Me.myScanFaxCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myScanFaxCounterList = Value
            End Set
        End Property

        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return Me.myTotalSizeCounterList
            End Get
            Set(ByVal Value As CSizeCounterCollection)
                Me.myTotalSizeCounterList = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myAuthNo = ""
            ' A new counter defaults its user type to "User", while SetDefault clears it to an
            ' empty string.
            Me.myUserType = "User"
            Me.myTotalCounterList = New CTypeCounterCollection()
            Me.myCopyCounterList = New CTypeCounterCollection()
            Me.myPrintCounterList = New CTypeCounterCollection()
            Me.myScanFaxCounterList = New CTypeCounterCollection()
            Me.myTotalSizeCounterList = New CSizeCounterCollection()
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CAuthCounter
            ' Each list is copied through its own Copy, so the copy's lists are separate objects
            ' from these.
            Dim objInfo As New CAuthCounter()
            With objInfo
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .TotalCounterList = Me.TotalCounterList.Copy()
                .CopyCounterList = Me.CopyCounterList.Copy()
                .PrintCounterList = Me.PrintCounterList.Copy()
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy()
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy()
            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            With objInfo
                ' Stops at the first unequal member. objInfo must not be Nothing, and AuthNo and
                ' UserType are compared ordinally and case-sensitively.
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

#Region "SetDefault"
        ''' <summary>
        ''' Replaces the lists with new empty collections instead of clearing them. A list reference
        ''' taken before the call keeps its old entries and is no longer part of this object.
        ''' UserType becomes "", not the constructor's "User".
        ''' </summary>
        Public Sub SetDefault()
            Me.myAuthNo = ""
            Me.myUserType = ""
            Me.myTotalCounterList = New CTypeCounterCollection()
            Me.myCopyCounterList = New CTypeCounterCollection()
            Me.myPrintCounterList = New CTypeCounterCollection()
            Me.myScanFaxCounterList = New CTypeCounterCollection()
            Me.myTotalSizeCounterList = New CSizeCounterCollection()
        End Sub
#End Region

        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property TotalCounter() As String
            Get
                ' Looked up by the key "Total" in TotalCounterList on each read; XmlIgnore keeps
                ' this derived value out of the XML.
                Dim total As String = Me.myTotalCounterList.GetCounterValue("Total")
                Return total
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property ColorCounter() As String
            Get
                ' Same lookup in TotalCounterList with the key "FullColor".
                Dim total As String = Me.myTotalCounterList.GetCounterValue("FullColor")
                Return total
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property BwCounter() As String
            Get
                ' Same lookup in TotalCounterList with the key "Bw".
                Dim total As String = Me.myTotalCounterList.GetCounterValue("Bw")
                Return total
            End Get
        End Property
    End Class

End Namespace
