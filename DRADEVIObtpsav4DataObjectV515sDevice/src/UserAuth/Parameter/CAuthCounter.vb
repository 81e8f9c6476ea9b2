' Holds the counters for one authentication number: four CTypeCounterCollection lists (total,
' copy, print and scan/fax) and one CSizeCounterCollection, serialized under the XML type name
' AuthCounter. The constructor and SetDefault both allocate fresh empty collections. Copy and
' Equals rely on this, because they call into each collection with no Nothing check. TotalCounter,
' ColorCounter and BwCounter read named entries from the total list through GetCounterValue. For
' the colour split they convert the entries with CLng and add them, and all three are XmlIgnore,
' so only the raw collections are stored.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace UserAuth.Parameter


    <System.Xml.Serialization.XmlTypeAttribute( _
        TypeName:="AuthCounter" _
    )> _
    Public Class CAuthCounter

#Region "Declaration"
#End Region

#Region "Property"
        Private myAuthNo As String
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal Value As String)
                myAuthNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "User" after construction but becomes empty after SetDefault. A new object and
        ''' a reset object therefore differ in this field, and Equals treats them as unequal.
        ''' </summary>
        Private myUserType As String
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal Value As String)
                myUserType = Value
            End Set
        End Property


        Private myTotalCounterList As CTypeCounterCollection
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                myTotalCounterList = Value
            End Set
        End Property

        Private myCopyCounterList As CTypeCounterCollection
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                myCopyCounterList = Value
            End Set
        End Property

        Private myPrintCounterList As CTypeCounterCollection
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                myPrintCounterList = Value
            End Set
        End Property

        Private myScanFaxCounterList As CTypeCounterCollection
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                myScanFaxCounterList = Value
            End Set
        End Property

        Private myTotalSizeCounterList As CSizeCounterCollection
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal Value As CSizeCounterCollection)
                myTotalSizeCounterList = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' XmlSerializer uses this parameterless constructor. Each collection starts empty and
        ''' non-Nothing, and AuthNo starts as an empty string.
        ''' </summary>
        Public Sub New()
            myAuthNo = ""
            myUserType = "User"
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub


        ''' <summary>
        ''' Each collection is replaced by the result of its own Copy rather than by the source
        ''' reference, so the new counter does not hold the same collection objects as the source.
        ''' </summary>
        Public Function Copy() As CAuthCounter
            Dim node As CAuthCounter = New CAuthCounter()
            With node
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .TotalCounterList = Me.TotalCounterList.Copy()
                .CopyCounterList = Me.CopyCounterList.Copy()
                .PrintCounterList = Me.PrintCounterList.Copy()
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy()
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy()
            End With
            Return node
        End Function

        ''' <summary>
        ''' Strings compare case-sensitively, each collection compares through its own Equals, and
        ''' the first mismatch returns False. objInfo and every list on both sides must be
        ''' non-Nothing, because members are called on them directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            With objInfo
                If Not Me.AuthNo.Equals(.AuthNo) Then Return False
                If Not Me.UserType.Equals(.UserType) Then Return False
                If Not Me.TotalCounterList.Equals(.TotalCounterList) Then Return False
                If Not Me.CopyCounterList.Equals(.CopyCounterList) Then Return False
                If Not Me.PrintCounterList.Equals(.PrintCounterList) Then Return False
                If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False
                If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' Returns the object to empty values. Unlike the constructor, it sets UserType to ""
        ''' rather than "User".
        ''' </summary>
        Public Sub SetDefault()
            myAuthNo = ""
            myUserType = ""
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub
#End Region

#Region "AdditionalProperty"
        ''' <summary>
        ''' TotalCounter
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property TotalCounter() As String
            Get
                ' Returns the "Total" entry as GetCounterValue gives it, with no numeric
                ' conversion.
                Return myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property

        ''' <summary>
        ''' ColorCounter
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Default Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' ColorCounter is the class's default property, so counter(track) calls it. When
                ' ColorManage equals "Black", only FullColor counts as colour; for any other
                ' value, FullColor, MonoColor and BiColor are summed.
                If sColorManage.ColorManage.Equals("Black") Then
                    ' CLng followed by CStr normalises the text, so "0120" becomes "120". A value
                    ' CLng cannot parse, such as an empty string, throws InvalidCastException.
                    Return CStr(CLng(myTotalCounterList.GetCounterValue("FullColor")))
                Else
                    ' The sum is done in Long. Example: FullColor "120", MonoColor "30" and
                    ' BiColor "5" give "155".
                    Return CStr(CLng(myTotalCounterList.GetCounterValue("FullColor")) + CLng(myTotalCounterList.GetCounterValue("MonoColor")) + CLng(myTotalCounterList.GetCounterValue("BiColor")))
                End If
            End Get
        End Property

        ''' <summary>
        ''' BwCounter
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' Mirrors ColorCounter: under "Black", MonoColor and BiColor move to the
                ' black-and-white side. For the same track, the two properties together therefore
                ' count each of Bw, FullColor, MonoColor and BiColor exactly once.
                If sColorManage.ColorManage.Equals("Black") Then
                    ' Example: Bw "400", MonoColor "30" and BiColor "5" give "435". Any of the
                    ' three that cannot be parsed throws InvalidCastException.
                    Return CStr(CLng(myTotalCounterList.GetCounterValue("Bw")) + CLng(myTotalCounterList.GetCounterValue("MonoColor")) + CLng(myTotalCounterList.GetCounterValue("BiColor")))
                Else
                    ' Returned as stored, with no CLng round trip, so this branch neither parses
                    ' nor reformats the value.
                    Return myTotalCounterList.GetCounterValue("Bw")
                End If
            End Get
        End Property
#End Region

    End Class

End Namespace
