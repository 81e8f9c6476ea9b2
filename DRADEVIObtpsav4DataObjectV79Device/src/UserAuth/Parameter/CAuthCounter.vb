Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Counter data of an authenticated user
    ''' </summary>
    <XmlType(TypeName:="AuthCounter")>
    Public Class CAuthCounter
        ''' <summary>
        ''' New and SetDefault create every collection and the total data. Copy and Equals
        ''' dereference them without checks, so assigning Nothing through a setter makes both throw.
        ''' </summary>
        Private myAuthNo As String
        Private myUserType As String
        Private myTotalCounterList As CTypeCounterCollection
        Private myTotalCounterData As CTotalCounterData
        Private myOtherCounterList As CTypeCounterCollection
        Private myCopyCounterList As CTypeCounterCollection
        Private myPrintCounterList As CTypeCounterCollection
        Private myScanFaxCounterList As CTypeCounterCollection
        Private myTotalSizeCounterList As CSizeCounterCollection

        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal Value As String)
                Me.myAuthNo = Value
            End Set
        End Property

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

        Public Property TotalCounterData() As CTotalCounterData
            Get
                Return Me.myTotalCounterData
            End Get
            Set(ByVal Value As CTotalCounterData)
                Me.myTotalCounterData = Value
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
        Public Property OtherCounterList() As CTypeCounterCollection
            Get
                Return Me.myOtherCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myOtherCounterList = Value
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

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        Public Sub New()
            Me.myAuthNo = ""
            ' New starts with "User", whereas SetDefault clears UserType to "".
            Me.myUserType = "User"
            Me.myTotalCounterList = New CTypeCounterCollection()
            Me.myCopyCounterList = New CTypeCounterCollection()
            Me.myPrintCounterList = New CTypeCounterCollection()
            Me.myScanFaxCounterList = New CTypeCounterCollection()
            Me.myTotalSizeCounterList = New CSizeCounterCollection()
            myTotalCounterData = New CTotalCounterData()
            myOtherCounterList = New CTypeCounterCollection()
        End Sub

        ''' <summary>
        ''' function to copy all object data
        ''' </summary>
        ''' <returns>Instance of CAuthCounter class</returns>
        Public Function Copy() As CAuthCounter
            ' Each collection is copied through its own Copy, so the result shares no counter list
            ' with this instance.
            Dim objNewInstance As New CAuthCounter()
            With objNewInstance
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .TotalCounterList = Me.TotalCounterList.Copy()
                .CopyCounterList = Me.CopyCounterList.Copy()
                .PrintCounterList = Me.PrintCounterList.Copy()
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy()
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy()
                .TotalCounterData = Me.TotalCounterData.Copy()
                .OtherCounterList = Me.OtherCounterList.Copy()
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' function to compare current object instance with input CAuthCounter instance object
        ''' </summary>
        ''' <param name="objInfo">same instance of CAuthCounter class</param>
        ''' <returns>False = Not same, True = Same</returns>
        Public Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            ' objInfo must not be Nothing. AuthNo and UserType compare as exact, case-sensitive
            ' text.
            With objInfo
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
        ''' Replaces the collections with new ones rather than clearing them, so a list fetched
        ''' earlier keeps its old counters.
        ''' </summary>
        Public Sub SetDefault()
            Me.myAuthNo = ""
            Me.myUserType = ""
            Me.myTotalCounterList = New CTypeCounterCollection()
            Me.myCopyCounterList = New CTypeCounterCollection()
            Me.myPrintCounterList = New CTypeCounterCollection()
            Me.myScanFaxCounterList = New CTypeCounterCollection()
            Me.myTotalSizeCounterList = New CSizeCounterCollection()
            myTotalCounterData = New CTotalCounterData()
            myOtherCounterList = New CTypeCounterCollection()
        End Sub

        ''' <summary>
        ''' function to get total output count
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property TotalCounter(IsMonochrom As Boolean) As String
            Get
                ' Colour mode returns the "Total" entry as stored, without parsing.
                If IsMonochrom = False Then
                    Return Me.myTotalCounterList.GetCounterValue("Total")
                Else
                    ' UInt64 limits the result to non-negative values. "1200" gives "1200", while
                    ' "-5" or text that is not a number gives "0".
                    Dim uValue, uResult As UInt64
                    uResult = 0
                    uValue = 0
                    If UInt64.TryParse(Me.myTotalCounterList.GetCounterValue("Bw"), uValue) = True Then
                        uResult = uValue
                    End If

                    Return CStr(uResult)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Color Counter
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' Only the exact text "Black" selects this branch; any other value or letter case
                ' takes the else branch. sColorManage and its ColorManage must not be Nothing.
                If sColorManage.ColorManage.Equals("Black") Then
                    Dim sFullColor As Long
                    ' CLng throws InvalidCastException on an empty or non-numeric counter value.
                    sFullColor = CLng(myTotalCounterList.GetCounterValue("FullColor"))
                    Return CStr(sFullColor)
                Else
                    Dim sFullColor, sMonoColor, sBiColor As Long
                    ' Example: FullColor 10, MonoColor 3 and BiColor 2 give "15".
                    sFullColor = CLng(myTotalCounterList.GetCounterValue("FullColor"))
                    sMonoColor = CLng(myTotalCounterList.GetCounterValue("MonoColor"))
                    sBiColor = CLng(myTotalCounterList.GetCounterValue("BiColor"))
                    Dim sColor As Long
                    sColor = sFullColor + sMonoColor + sBiColor
                    Return CStr(sColor)
                End If
            End Get
        End Property

        ''' <summary>
        ''' BwCounter
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' Mirror of ColorCounter. Under "Black", mono and bi colour pages move into the
                ' black-and-white total. In both modes ColorCounter plus BwCounter equals Bw +
                ' FullColor + MonoColor + BiColor.
                If sColorManage.ColorManage.Equals("Black") Then
                    Dim sMonoColor, sBiColor, sBw As Long
                    sBw = CLng(Me.myTotalCounterList.GetCounterValue("Bw"))
                    sMonoColor = CLng(Me.myTotalCounterList.GetCounterValue("MonoColor"))
                    sBiColor = CLng(Me.myTotalCounterList.GetCounterValue("BiColor"))
                    Dim sMonoBw As Long
                    ' Example: Bw 100, MonoColor 3 and BiColor 2 give "105".
                    sMonoBw = sBw + sMonoColor + sBiColor
                    Return CStr(sMonoBw)
                Else
                    ' Returned as stored, so an empty value comes back empty instead of throwing
                    ' as in the Black branch.
                    Return Me.myTotalCounterList.GetCounterValue("Bw")

                End If
            End Get
        End Property
    End Class
End Namespace
