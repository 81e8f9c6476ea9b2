' Holds a tray's paper size as a size code string, a CCommonDimension and a feed direction string
' for XML serialization. The fields start as empty strings and a new dimension, so Copy and Equals
' can use a fresh instance directly. Copy passes the dimension through its own Copy. Equals
' compares code, dimension and direction in that order and returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(TypeName:="PaperSize")> _
    Public Class CTrayUnitPaperSize
        Private mySizeCode As String = ""
        Private myDimension As New CCommonDimension
        Private myFeedDirection As String = ""


        Public Property SizeCode() As String
            Get
                Return (Me.mySizeCode)
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property

        Public Property Dimension() As CCommonDimension
            Get
                Return (Me.myDimension)
            End Get
            Set(ByVal Value As CCommonDimension)
                Me.myDimension = Value
            End Set
        End Property

        Public Property FeedDirection() As String
            Get
                Return (Me.myFeedDirection)
            End Get
            Set(ByVal Value As String)
                Me.myFeedDirection = Value
            End Set
        End Property

        Public Function Copy() As CTrayUnitPaperSize
            Dim objCopy As New CTrayUnitPaperSize
            objCopy.SizeCode = Me.SizeCode
            ' The dimension goes through its own Copy instead of sharing this instance's
            ' reference.
            objCopy.Dimension = Me.Dimension.Copy()
            objCopy.FeedDirection = Me.FeedDirection

            Return (objCopy)
        End Function

        Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean


            ' objInfo and this instance's fields must not be Nothing; string matches are ordinal
            ' and case-sensitive.
            With objInfo

                Select Case True
                    Case Not Me.SizeCode.Equals(.SizeCode) : Return (False)
                    Case Not Me.Dimension.Equals(.Dimension) : Return (False)
                    Case Not Me.FeedDirection.Equals(.FeedDirection) : Return (False)
                End Select

            End With

            Return (True)
        End Function

    End Class
End Namespace
