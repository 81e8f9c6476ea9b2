' Holds a user's usage counters: the AuthNo and user type as text, plus four per-type counter
' lists and one per-size list. Copy duplicates each list through its own Copy, and Equals compares
' the text fields and then each list. SetDefault replaces every field with a new value. Three
' XML-ignored read-only properties derive figures from the total counter list by name, so they are
' recomputed on every read and never serialized.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="AuthCounter")> _
    Public Class CAuthCounter
        Private myAuthNo As String = ""
        ''' <summary>ユーザー種別(List)</summary>
        Private myUserType As String = "User"
        ''' <summary>
        ''' Four lists of the same collection type, one per usage kind; only the total list is read
        ''' by the derived properties below.
        ''' </summary>
        Private myTotalCounterList As New CTypeCounterCollection
        Private myCopyCounterList As New CTypeCounterCollection
        Private myPrintCounterList As New CTypeCounterCollection
        Private myScanFaxCounterList As New CTypeCounterCollection
        Private myTotalSizeCounterList As New CSizeCounterCollection

        ''' <summary>ユーザー番号(Decimal)</summary>
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                myAuthNo = value
            End Set
        End Property

        ''' <summary>ユーザー種別(List)</summary>
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property

        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myTotalCounterList = value
            End Set
        End Property

        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myCopyCounterList = value
            End Set
        End Property

        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myPrintCounterList = value
            End Set
        End Property

        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myScanFaxCounterList = value
            End Set
        End Property

        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                myTotalSizeCounterList = value
            End Set
        End Property

#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "Copy Function"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CAuthCounter

            ' Text fields are assigned and lists are copied, so the result shares no list with
            ' this instance.
            Dim nRet As New CAuthCounter()

            With nRet
                .AuthNo = AuthNo
                .UserType = UserType
                .TotalCounterList = TotalCounterList.Copy
                .CopyCounterList = CopyCounterList.Copy
                .PrintCounterList = PrintCounterList.Copy
                .ScanFaxCounterList = ScanFaxCounterList.Copy
                .TotalSizeCounterList = TotalSizeCounterList.Copy
            End With

            Return nRet

        End Function
#End Region

#Region "Equals function"
        ''' <summary>
        ''' Overrides Equals Function.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            ' Compares AuthNo and UserType ordinally, then each list in declaration order through
            ' its own Equals, stopping at the first difference. objInfo must not be Nothing.
            With objInfo

                If Not AuthNo.Equals(.AuthNo) Then
                    Return False
                End If

                If Not UserType.Equals(.UserType) Then
                    Return False
                End If

                If Not TotalCounterList.Equals(.TotalCounterList) Then
                    Return False
                End If

                If Not CopyCounterList.Equals(.CopyCounterList) Then
                    Return False
                End If

                If Not PrintCounterList.Equals(.PrintCounterList) Then
                    Return False
                End If

                If Not ScanFaxCounterList.Equals(.ScanFaxCounterList) Then
                    Return False
                End If

                If Not TotalSizeCounterList.Equals(.TotalSizeCounterList) Then
                    Return False
                End If


            End With

            Return True

        End Function
#End Region

#Region "Set Default Function"
        ''' <summary>
        ''' Sets default value.
        ''' </summary>
        Public Sub SetDefault()

            ' After this call UserType is the "User" a new instance starts with,
            ' so a reset instance compares equal to a new one.
            myAuthNo = ""
            myUserType = "User"
            ' New collections are assigned rather than existing ones cleared, so a list obtained
            ' earlier through a property keeps its old contents.
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub
#End Region

#Region "Property"
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property TotalCounter() As String
            Get
                ' Returns the value stored under the name Total as text, without conversion.
                Return Me.myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property ColorCounter() As String
            Get
                ' Adds the FullColor, MonoColor and BiColor values as Long and returns the sum as
                ' text, e.g. "10", "5" and "0" give "15". Each value must be convertible by CLng,
                ' or the read throws.
                Return CStr(CLng(Me.myTotalCounterList.GetCounterValue("FullColor")) + CLng(Me.myTotalCounterList.GetCounterValue("MonoColor")) + CLng(Me.myTotalCounterList.GetCounterValue("BiColor")))
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property BwCounter() As String
            Get
                ' Returns the Bw value as is, unlike ColorCounter, which sums three names.
                Return Me.myTotalCounterList.GetCounterValue("Bw")
            End Get
        End Property

#End Region

    End Class

End Namespace
