' Holds a special paper size setting: AutoInfo, SizeCode and FeedDirection as text, plus a
' CCommonDimension from the Common namespace imported here. Copy builds an independent instance
' and copies the dimension through its own Copy. Equals checks the four members in turn and stops
' at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 特殊用紙
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSpecialSize

        ''' <summary>自動</summary>
        Private myAuto As String = ""
        ''' <summary>サイズコード</summary>
        Private mySizeCode As String = ""
        ''' <summary>寸法</summary>
        Private myDimension As New CCommonDimension
        ''' <summary>給紙方向</summary>
        Private myFeedDirection As String = ""

#Region "Properties"

        ''' <summary>
        ''' 自動
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property

        ''' <summary>
        ''' サイズコード
        ''' </summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        ''' <summary>
        ''' 寸法
        ''' </summary>
        Public Property Dimension() As CCommonDimension
            Get
                ' Returns the held object itself, so changes made through the result change this
                ' instance; use Copy for an independent value.
                Return myDimension
            End Get
            Set(ByVal value As CCommonDimension)
                ' Any object, including Nothing, is stored as given, but Copy and Equals call
                ' methods on Dimension and need it to be non-Nothing.
                myDimension = value
            End Set
        End Property

        ''' <summary>
        ''' 給紙方向
        ''' </summary>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal value As String)
                myFeedDirection = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトを複製する
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        Public Function Copy() As CSpecialSize
            Dim objNew As New CSpecialSize

            With objNew
                .AutoInfo = Me.AutoInfo
                .SizeCode = Me.SizeCode
                ' Dimension is the only reference member and is copied through
                ' CCommonDimension.Copy; the strings can be assigned directly because .NET strings
                ' are immutable.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Function Equals(ByVal objInfo As CSpecialSize) As Boolean

            ' objInfo must not be Nothing; the three text members use an exact, case-sensitive
            ' compare, and Dimension is judged by CCommonDimension.Equals.
            With objInfo
                If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.Dimension.Equals(.Dimension) = False Then Return False
                If Me.FeedDirection.Equals(.FeedDirection) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
