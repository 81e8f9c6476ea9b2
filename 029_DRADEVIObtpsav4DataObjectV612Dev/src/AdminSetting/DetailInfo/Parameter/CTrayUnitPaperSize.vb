' Describes a paper size by a size code, a CCommonDimension and a feed direction, written to XML
' as a PaperSize element. CTray calls Copy and Equals here when it copies or compares a tray. Both
' methods pass the dimension on to CCommonDimension's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' 用紙サイズクラス
    ''' </summary>
    <XmlType(TypeName:="PaperSize")> _
    Public Class CTrayUnitPaperSize

        Private mySizeCode As String = ""                       '用紙サイズコード
        ''' <summary>
        ''' Created along with the instance so that Copy and Equals can call through it; setting
        ''' Dimension to Nothing makes both of them throw.
        ''' </summary>
        Private myDimension As CCommonDimension = New CCommonDimension 'Dimension
        Private myFeedDirection As String = ""                  '給紙方向

        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
        End Property

        Public Property Dimension() As CCommonDimension
            Get
                Return Me.myDimension
            End Get
            Set(ByVal value As CCommonDimension)
                Me.myDimension = value
            End Set
        End Property

        Public Property FeedDirection() As String
            Get
                Return Me.myFeedDirection
            End Get
            Set(ByVal value As String)
                Me.myFeedDirection = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        Public Function Copy() As CTrayUnitPaperSize
            Dim objCopy As CTrayUnitPaperSize = New CTrayUnitPaperSize()

            With objCopy
                ' The strings are shared because they are immutable, while the dimension comes
                ' from its own Copy rather than from the reference held here.
                .SizeCode = Me.SizeCode
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            ' objInfo must not be Nothing. The checks run size code, dimension, feed direction and
            ' end at the first mismatch, so a differing size code skips the dimension comparison.
            With objInfo
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Dimension.Equals(.Dimension) Then Return False
                If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
