Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' This claas is paper size for trays and input unit of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
     Public Class CTrayUnitPaperSize

        ''' <summary>
        ''' Strings start as "" and Dimension as a new instance, so Copy and Equals work on a
        ''' freshly built or deserialized object without null checks.
        ''' </summary>
        Private mySizeCode As String = ""
        Private myDimension As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonDimension
        Private myFeedDirection As String = ""

        ''' <summary>
        ''' Size code of paper size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        ''' <summary>
        ''' Dimension of paper size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Dimension() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonDimension)
                myDimension = value
            End Set
        End Property

        ''' <summary>
        ''' FeedDirection of paper size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal value As String)
                myFeedDirection = value
            End Set
        End Property

        ''' <summary>
        ''' A methode copies paper size information to new CTrayUnitPaperSize class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayUnitPaperSize
            ' Dimension is copied through its own Copy, so the new paper size does not share a
            ' dimension object with this one.
            Dim objInfo As New CTrayUnitPaperSize

            With objInfo
                .SizeCode = SizeCode
                .Dimension = Dimension.Copy
                .FeedDirection = FeedDirection
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object (Type: CTrayUnitPaperSize)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean

            ' objInfo must not be Nothing. SizeCode and FeedDirection are compared ordinally and
            ' case-sensitively, and Dimension uses its own Equals. The first difference returns
            ' False.
            With objInfo

                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                ElseIf Not Me.Dimension.Equals(.Dimension) Then
                    Return False
                ElseIf Not Me.FeedDirection.Equals(.FeedDirection) Then
                    Return False
                End If

            End With

            Return True
        End Function
    End Class

End Namespace
