' Describes a paper size in a tray by a size code, a dimension object and a feed direction. Copy
' builds a new instance whose dimension comes from CCommonDimension.Copy rather than the same
' reference. Equals compares the code, the dimension and the direction in that order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace AdminInfo.PartStatus
<XmlType(Namespace:="DataObjectV51.Device.AdminInfo.PartStatus")> _
Public Class CTrayStatusPaperSize
    Private mySizeCode As String = ""
    ''' <summary>
    ''' Created up front so Copy and Equals can call into it on a new instance. Setting it to
    ''' Nothing makes both methods raise NullReferenceException.
    ''' </summary>
    Private myDimension As Device.Common.CCommonDimension = New Device.Common.CCommonDimension
    Private myFeedDirection As String = ""

    Public Property SizeCode() As String
        Get
            Return mySizeCode
        End Get
        Set(ByVal Value As String)
            mySizeCode = Value
        End Set
    End Property
    Public Property Dimension() As Device.Common.CCommonDimension
        Get
            Return myDimension
        End Get
        Set(ByVal Value As Device.Common.CCommonDimension)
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

    Public Function Copy() As CTrayStatusPaperSize
        Dim objRtn As CTrayStatusPaperSize

        objRtn = New CTrayStatusPaperSize
        With objRtn
            .SizeCode = SizeCode
            ' Dimension is assigned the result of its own Copy, so the two paper-size objects do
            ' not hold the same dimension reference.
            .Dimension = Dimension.Copy
            .FeedDirection = FeedDirection

        End With

        Return objRtn
    End Function

    Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
        With objInfo

            If Me.SizeCode.Equals(.SizeCode) = False Then
                Return False
            End If

            ' Which Equals runs depends on the overloads CCommonDimension provides for this
            ' argument type. The two strings are compared ordinally.
            If Me.Dimension.Equals(.Dimension) = False Then
                Return False
            End If

            If Me.FeedDirection.Equals(.FeedDirection) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
