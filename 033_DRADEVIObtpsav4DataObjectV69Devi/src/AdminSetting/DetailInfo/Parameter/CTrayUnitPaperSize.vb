' Describes a tray's paper size as a size code, a CCommonDimension and a feed direction. The
' constructor leaves no field Nothing. Copy copies the two strings and duplicates the dimension
' through its own Copy. Equals compares the three fields in order and returns False at the first
' one that differs.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' XmlType gives the serialized type the name PaperSize.
    ''' </summary>
    <XmlType(TypeName:="PaperSize")> Public Class CTrayUnitPaperSize

        Private mySizeCode As String
        Private myDimension As CCommonDimension

        Private myFeedDirection As String

        '[R/W]SizeCode
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
        End Property

        '[R/W]寸法
        ''' <summary>寸法</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Dimension() As CCommonDimension
            Get
                Return Me.myDimension
            End Get
            Set(ByVal value As CCommonDimension)
                Me.myDimension = value
            End Set
        End Property

        '[R/W]FeedDirection
        Public Property FeedDirection() As String
            Get
                Return Me.myFeedDirection
            End Get
            Set(ByVal value As String)
                Me.myFeedDirection = value
            End Set
        End Property

        Public Sub New()
            mySizeCode = ""
            ' Creating the dimension here lets Copy and Equals call into it on a new instance
            ' without a Nothing check.
            myDimension = New CCommonDimension()
            myFeedDirection = ""
        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayUnitPaperSize

            Dim objNewInstance As New CTrayUnitPaperSize
            With objNewInstance
                .SizeCode = Me.SizeCode
                ' The dimension is taken through Copy rather than by assigning the reference, so
                ' the new instance does not share the source's dimension object.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean

            With objInfo
                ' SizeCode is compared ordinally and with case, and a mismatch returns before the
                ' dimension is examined.
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Dimension.Equals(.Dimension) Then Return False
                If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
