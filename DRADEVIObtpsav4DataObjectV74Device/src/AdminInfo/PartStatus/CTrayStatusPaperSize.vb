' Holds one tray's paper-size record as an XML-serializable value object: a size code, a feed
' direction and a nested CCommonDimension. Copy builds a new instance field by field. Equals
' compares the fields in declaration order and stops at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace AdminInfo.PartStatus
    ''' <summary>
    ''' XmlType only sets the XML namespace of the type; XmlSerializer also needs the public
    ''' parameterless constructor below.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")>
    Public Class CTrayStatusPaperSize

#Region " Constructor "

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Property "

        Private mySizeCode As String = ""
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as its own CCommonDimension instance, so Copy and Equals can call into it
        ''' directly. A caller must not assign Nothing here, or both methods throw.
        ''' </summary>
        Private myDimension As New CCommonDimension
        Public Property Dimension() As CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As CCommonDimension)
                myDimension = Value
            End Set
        End Property

        Private myFeedDirection As String = ""
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property

#End Region

#Region " Method "

        Public Function Copy() As CTrayStatusPaperSize
            Dim objInfo As New CTrayStatusPaperSize
            With objInfo
                .SizeCode = Me.SizeCode
                ' Calls the dimension's own Copy instead of passing the reference, so the new
                ' object does not share this nested instance.
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This is Overloads, not Overrides, so Object.Equals(Object) and GetHashCode keep
        ''' reference semantics. The strings compare ordinally and case-sensitively. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
            With objInfo
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Dimension.Equals(.Dimension) Then Return False
                If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
