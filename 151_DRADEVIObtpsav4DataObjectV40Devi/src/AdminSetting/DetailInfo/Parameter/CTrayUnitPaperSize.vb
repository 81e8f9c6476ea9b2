' Holds a tray's paper size as an XML element named PaperSize: a size code string, a feed
' direction string and a nested dimension object. The fields start as empty strings and a new
' dimension, so Copy and Equals can run on a fresh instance.
Namespace AdminSetting.DetailInfo.Parameter
'-----------------------------------------------------------------------
'   Tray detail
'-----------------------------------------------------------------------
<Xml.Serialization.XmlType("PaperSize")> _
Public Class CTrayUnitPaperSize
    Private mySizeCode As String = ""
    Private myDimension As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CCommonDimension
    Private myFeedDirection As String = ""

    Public Property SizeCode() As String
        Get
            Return mySizeCode
        End Get
        Set(ByVal Value As String)
            mySizeCode = Value
        End Set
    End Property

    ''' <summary>
    ''' [Dimension]
    ''' </summary>
    Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CCommonDimension
        Get
            Return myDimension
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CCommonDimension)
            myDimension = Value
        End Set
    End Property

    Public Property FeedDirection() As String
        Get
            Return myFeedDirection
        End Get
        Set(ByVal Value As String)
            myFeedDirection = Value
        End Set
    End Property

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CTrayUnitPaperSize
        ' The dimension is copied through its own Copy, so the result does not share it. The two
        ' strings can be shared because strings are immutable.
        Dim objInfo As New CTrayUnitPaperSize
        With objInfo
            .SizeCode = SizeCode
            .Dimension = Dimension.Copy()
            .FeedDirection = FeedDirection
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
        ' Stops at the first differing field. objInfo and this instance's Dimension must not be
        ' Nothing, as both are dereferenced here.
        With objInfo
            If SizeCode.Equals(.SizeCode) = False Then Return False
            If Dimension.Equals(.Dimension) = False Then Return False
            If FeedDirection.Equals(.FeedDirection) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
