' Describes the paper loaded in a tray: a size code string, a feed-direction string and a nested
' dimension object. Copy duplicates the strings and calls the dimension's own Copy, so a copied
' paper size does not share its dimension with the source. Equals is what CTray.Equals calls for
' its paper size; it checks the three members in order and returns False at the first difference.
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' The XML type name is fixed here rather than taken from the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="PaperSize")> _
    Public Class CTrayUnitPaperSize

#Region "メンバー変数"
        'SizeCode
        Private mySizeCode As String = ""
        '寸法
        Private myDimension As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CCommonDimension
        '給紙方向
        Private myFeedDirection As String = ""
#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' SizeCode
        ''' </summary>
        ''' <value>SizeCode</value>
        ''' <returns>SizeCode</returns>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' 寸法
        ''' </summary>
        ''' <value>寸法</value>
        ''' <returns>寸法</returns>
        Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CCommonDimension
            Get
                ' Returns the held dimension instance, so a caller editing it changes this paper
                ' size directly.
                Return myDimension
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CCommonDimension)
                ' Accepts Nothing, after which Copy and Equals throw when they call into
                ' Dimension.
                myDimension = Value
            End Set
        End Property

        ''' <summary>
        ''' 給紙方向
        ''' </summary>
        ''' <value>給紙方向</value>
        ''' <returns>給紙方向</returns>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayUnitPaperSize
            'あたらしいインスタンスの生成
            Dim objNew As New CTrayUnitPaperSize

            ' The default dimension that the field initializer gave the new instance is replaced
            ' by the copy below.
            With objNew
                .SizeCode = SizeCode
                ' A separate copy keeps the two paper sizes from sharing one dimension object.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = FeedDirection
            End With

            'インスタンスを返す
            Return objNew

        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            '等価性チェックの操作

            With objInfo

                'SizeCodeチェック
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    ' SizeCode is compared ordinally; an argument of Nothing throws here at the
                    ' first member access.
                    Return False
                End If

                '寸法チェック
                If Not Me.Dimension.Equals(.Dimension) Then
                    ' Whether the dimensions match is decided by that type's own Equals.
                    Return False
                End If

                '給紙方向チェック
                If Not Me.FeedDirection.Equals(.FeedDirection) Then
                    ' Feed direction is plain text, so two values that differ only in letter case
                    ' fail here.
                    Return False
                End If

            End With

            ' Reached when size code, dimension and feed direction all matched.
            Return True

        End Function

#End Region

    End Class
End Namespace
