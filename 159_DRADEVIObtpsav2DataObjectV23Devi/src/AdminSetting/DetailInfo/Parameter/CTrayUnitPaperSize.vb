' Describes the paper size set on a tray. It holds a size code string, a CCommonDimension from the
' imported Common namespace, and a feed direction string. Copy duplicates the strings and asks the
' dimension for its own Copy. Equals checks the size code, the dimension and the feed direction in
' that order. CTray owns one instance and relies on both methods for its own copy and comparison.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTrayUnitPaperSize

        ''' <summary>SizeCode</summary>
        Private mySizeCode As String
        ''' <summary>Dimension</summary>
        Private myDimension As CCommonDimension
        ''' <summary>FeedDirection</summary>
        Private myFeedDirection As String

#Region "Property"

        ''' <summary>SizeCode</summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        ''' <summary>Dimension</summary>
        Public Property Dimension() As CCommonDimension
            Get
                ' Returns the held dimension object itself; changes made through it are visible to
                ' this paper size.
                Return myDimension
            End Get
            Set(ByVal Value As CCommonDimension)
                myDimension = Value
            End Set
        End Property
        ''' <summary>FeedDirection</summary>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            mySizeCode = ""
            ' Created here so that Copy and Equals, which both call into Dimension, have an object
            ' to call on a fresh instance.
            myDimension = New CCommonDimension()
            myFeedDirection = ""
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CTrayUnitPaperSize
            Dim ret As New CTrayUnitPaperSize

            With ret
                .SizeCode = Me.SizeCode
                ' The copy gets its own dimension object from CCommonDimension.Copy rather than
                ' sharing this one.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. Two sizes with the same code and dimension but different
        ''' feed directions pass the first two checks and fail the third.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            With objInfo
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                If Not Me.Dimension.Equals(.Dimension) Then
                    Return False
                End If
                If Not Me.FeedDirection.Equals(.FeedDirection) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
