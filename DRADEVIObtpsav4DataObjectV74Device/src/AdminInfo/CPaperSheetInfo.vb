' Groups three paper-sheet counter lists, held in properties named for full color, black and
' double color, and copies or compares them as a unit. Each list is created in the constructor.
' Afterwards each list is handled only through its own Copy and Equals, in the same fixed order in
' both methods.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo")> _
    Public Class CPaperSheetInfo
        ' Member Variables
        Private myFullColorCounterList As Counter.CPaperSheetInfoList
        Private myBlackCounterList As Counter.CPaperSheetInfoList
        Private myDoubleColorCounterList As Counter.CPaperSheetInfoList

        ' Properties
        ' Property
        Public Property FullColorCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myFullColorCounterList
            End Get
            Set(ByVal value As Counter.CPaperSheetInfoList)
                myFullColorCounterList = value
            End Set
        End Property

        Public Property BlackCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myBlackCounterList
            End Get
            Set(ByVal value As Counter.CPaperSheetInfoList)
                myBlackCounterList = value
            End Set
        End Property

        Public Property DoubleColorCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myDoubleColorCounterList
            End Get
            Set(ByVal value As Counter.CPaperSheetInfoList)
                myDoubleColorCounterList = value
            End Set
        End Property

        ''' <summary>
        ''' Each list starts as a new object rather than Nothing, so Copy and Equals can call into
        ''' it. If a property is later set to Nothing, both methods raise NullReferenceException.
        ''' </summary>
        Public Sub New()
            myFullColorCounterList = New Counter.CPaperSheetInfoList()
            myBlackCounterList = New Counter.CPaperSheetInfoList()
            myDoubleColorCounterList = New Counter.CPaperSheetInfoList()
        End Sub

        ''' <summary>
        ''' The result holds whatever each list's Copy returns, never the original list references.
        ''' Replacing a list on the copy therefore leaves this instance untouched.
        ''' </summary>
        Public Function Copy() As CPaperSheetInfo
            Dim _obj As New CPaperSheetInfo

            With Me
                _obj.FullColorCounterInfoList = .FullColorCounterInfoList.Copy
                _obj.BlackCounterInfoList = .BlackCounterInfoList.Copy
                _obj.DoubleColorCounterInfoList = .DoubleColorCounterInfoList.Copy
            End With

            Return _obj
        End Function

        ''' <summary>
        ''' Stops at the first list whose Equals fails, checking full color, then black, then double
        ''' color. A Nothing argument raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            With objInfo
                If Me.FullColorCounterInfoList.Equals(.FullColorCounterInfoList) = False Then Return False
                If Me.BlackCounterInfoList.Equals(.BlackCounterInfoList) = False Then Return False
                If Me.DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
