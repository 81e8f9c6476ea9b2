' Holds three eco counters as text, each starting at "0", and supports copying and value
' comparison. Copy assigns every property into a new instance, and Equals compares them in order
' with ordinal string equality.
Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex
#Region "Properties"
        ''' <summary>
        ''' The defaults are "0" rather than empty, so a fresh instance reads as zero and two fresh
        ''' instances compare equal.
        ''' </summary>
        Private myColorPrintPage As String = "0"
        Private myDuplexPrint As String = "0"
        Private myPageReduce As String = "0"

        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
        End Property
        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
        End Property
        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
        End Property

#End Region
#Region "Sub"

        Public Sub New()

        End Sub
        Public Function Copy() As CEcoIndex
            ' Prepare object to copy
            Dim objInfo As New CEcoIndex
            ' Assigning the strings gives an independent copy, because strings are immutable.
            With objInfo
                '   copy all properties
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Return objInfo
        End Function
        Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' Check if during copy any change occurred
            With objInfo
                ' The comparison is textual, not numeric: "0" and "00" differ even though they
                ' name the same count. objInfo must not be Nothing.
                If Not Me.ColorPrintPage.Equals(.ColorPrintPage) Then Return False
                If Not Me.DuplexPrint.Equals(.DuplexPrint) Then Return False
                If Not Me.PageReduce.Equals(.PageReduce) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
