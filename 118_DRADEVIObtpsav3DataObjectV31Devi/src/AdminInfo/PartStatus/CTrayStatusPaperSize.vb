' Describes a paper size in a tray with two strings, SizeCode and FeedDirection, and a Dimension
' object of type CCommonDimension that is created with the instance. Copy assigns the strings
' directly but takes Dimension through that type's own Copy. Equals checks SizeCode, then
' Dimension, then FeedDirection, and stops at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class CTrayStatusPaperSize

        Public Sub New()
        End Sub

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
        ''' Starts as a new CCommonDimension so that Copy and Equals can call into it. If Dimension
        ''' is set to Nothing, both of those methods fail.
        ''' </summary>
        Private myDimension As New Device.Common.CCommonDimension
        Public Property Dimension() As Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As Device.Common.CCommonDimension)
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
        Public Function Copy() As CTrayStatusPaperSize
            Dim objInfo As New CTrayStatusPaperSize
            With objInfo
                .SizeCode = SizeCode
                .Dimension = Dimension.Copy
                .FeedDirection = FeedDirection
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. A difference in SizeCode returns False before
        ''' Dimension.Equals is ever called.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
            With objInfo
                If Not SizeCode.Equals(.SizeCode) Then Return False
                If Not Dimension.Equals(.Dimension) Then Return False
                If Not FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
