' Describes a tray's paper size with a SizeCode string, a CCommonDimension and a FeedDirection
' string, and can copy or compare them. Dimension starts as a new CCommonDimension, and both
' strings start empty, so a fresh instance gives Copy and Equals non-Nothing values. Copy and
' Equals handle the two strings directly. They hand Dimension to CCommonDimension's own Copy and
' Equals.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common


Namespace AdminInfo.PartStatus
''' <summary>
''' CTrayStatusPaperSize class.
''' </summary> 
<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.PartStatus")> _
Public Class CTrayStatusPaperSize

    ''' <summary>
    ''' Empty by default so Equals can call String.Equals on it straight away.
    ''' </summary>
    Private mySizeCode As String = ""

    Public Property SizeCode() As String
        Get
            Return Me.mySizeCode
        End Get
        Set(ByVal Value As String)
            Me.mySizeCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Created up front so Copy and Equals have an object to call. If the setter assigns Nothing,
    ''' both of those methods will fail on this property.
    ''' </summary>
    Private myDimension As CCommonDimension = New CCommonDimension()

    Public Property Dimension() As CCommonDimension
        Get
            Return Me.myDimension
        End Get
        Set(ByVal Value As CCommonDimension)
            Me.myDimension = Value
        End Set
    End Property

    Private myFeedDirection As String = ""

    Public Property FeedDirection() As String
        Get
            Return Me.myFeedDirection
        End Get
        Set(ByVal Value As String)
            Me.myFeedDirection = Value
        End Set
    End Property
    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As CTrayStatusPaperSize
        ' Builds a new object field by field. Only the strings are assigned directly.
        Dim newObject As CTrayStatusPaperSize = New CTrayStatusPaperSize()
        With newObject
            .SizeCode = Me.SizeCode
            ' Uses CCommonDimension.Copy rather than assigning the reference that the setter would
            ' otherwise share between the two objects.
            .Dimension = Me.Dimension.Copy()
            .FeedDirection = Me.FeedDirection
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
        ' objInfo is read without a Nothing check, so the caller must supply an instance.
        With objInfo
            If Not (Me.SizeCode.Equals(.SizeCode)) Then
                Return False
            End If
            ' Which Equals runs here is decided by CCommonDimension. Checks stop at the first
            ' mismatch, so FeedDirection is not compared when this returns False.
            If Not (Me.Dimension.Equals(.Dimension)) Then
                Return False
            End If
            If Not (Me.FeedDirection.Equals(.FeedDirection)) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
