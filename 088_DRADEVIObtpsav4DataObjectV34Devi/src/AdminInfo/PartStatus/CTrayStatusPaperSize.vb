' Describes the paper in a tray by size code, dimensions and feed direction, serialized under the
' PartStatus XML namespace. The constructor gives empty texts and a fresh CCommonDimension, and
' Copy and Equals call into Dimension without a Nothing check, so they rely on it staying set.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV34.Device.AdminInfo.PartStatus")> _
    Public Class CTrayStatusPaperSize
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' SizeCode,Dimension,FeedDirectionを初期化する
        ''' </remarks>
        Public Sub New()
            Me.mySizeCode = ""

            ' Dimension is the only field without an initializer, so this line is what keeps it
            ' from being Nothing on a new instance.
            Me.myDimension = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonDimension

            Me.myFeedDirection = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>サイズコード</summary>
        Private mySizeCode As String = ""
        ''' <summary>サイズコード</summary>
        Public Property SizeCode() As String
            Get
                Return (Me.mySizeCode)
            End Get
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
        End Property

        ''' <summary>サイズ </summary>
        Private myDimension As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonDimension
        ''' <summary>サイズ</summary>
        Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonDimension
            Get
                Return (Me.myDimension)
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonDimension)
                Me.myDimension = value
            End Set
        End Property

        ''' <summary>原稿送り方向</summary>
        Private myFeedDirection As String = ""
        ''' <summary>原稿送り方向</summary>
        ''' <remarks>
        ''' 定義されている値は以下
        ''' LEF - 短辺送り
        ''' SEF - 長辺送り
        ''' </remarks>
        Public Property FeedDirection() As String
            Get
                Return (Me.myFeedDirection)
            End Get
            Set(ByVal value As String)
                ' Any text is stored; the LEF and SEF values in the remarks are not enforced, and
                ' Equals compares case-sensitively, so "lef" does not equal "LEF".
                Me.myFeedDirection = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCTrayStatusPaperSizeオブジェクト</returns>
        Public Function Copy() As CTrayStatusPaperSize
            Dim obj As CTrayStatusPaperSize
            Dim temp As New CTrayStatusPaperSize

            With temp
                .SizeCode = Me.SizeCode
                ' Dimension receives the result of its own Copy() instead of this instance's
                ' reference, so replacing it on the copy leaves this object's Dimension as it was.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With

            ' temp is cleared after its reference moves to obj; the returned object is the one
            ' filled in above.
            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCTrayStatusPaperSizeオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
            ' objInfo must not be Nothing. Fields are compared in order and the first mismatch
            ' returns False; Dimension is compared by CCommonDimension's Equals.
            With objInfo
                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return (False)
                End If
                If Me.Dimension.Equals(.Dimension) = False Then
                    Return (False)
                End If
                If Me.FeedDirection.Equals(.FeedDirection) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class

End Namespace
