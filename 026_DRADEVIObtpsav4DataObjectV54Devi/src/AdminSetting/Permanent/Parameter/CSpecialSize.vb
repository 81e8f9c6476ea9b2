Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' +[v3.0] 特殊用紙番号ID単位の設定を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSpecialSize

        ' Member define
        'Auto
        Private myAuto As String
        'Size Code
        Private mySizeCode As String
        'X/Y
        Private myDimension As CCommonDimension
        '給紙方向
        Private myFeedDirection As String

        ''' <summary>
        ''' +[v3.0] Auto Information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoInfo() As String
            Get
                Return (myAuto)
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0] Size Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return (mySizeCode)
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0] Dimension
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Dimension() As CCommonDimension
            Get
                Return (myDimension)
            End Get
            Set(ByVal Value As CCommonDimension)
                myDimension = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0] Feed Direction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FeedDirection() As String
            Get
                Return (myFeedDirection)
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0] CSpecialSize クラスのコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' 各メンバを初期化する
            Me.myAuto = ""
            Me.mySizeCode = ""
            ' Dimension is created here because Copy and Equals call into it with no Nothing
            ' check. The property must stay set for either to work.
            Me.myDimension = New CCommonDimension
            Me.myFeedDirection = ""

        End Sub

        ''' <summary>
        ''' +[v3.0] CSpecialSize オブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSpecialSize

            Dim objInfo As New CSpecialSize
            With objInfo
                .AutoInfo = Me.AutoInfo
                .SizeCode = Me.SizeCode
                ' Dimension goes through its own Copy, so changing the copy's dimension leaves the
                ' source untouched. The string fields need no deeper copy.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' +[v3.0] 自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks>True:等しい False:等しくない</remarks>
        Public Function Equals(ByVal objInfo As CSpecialSize) As Boolean

            ' Dimension equality is whatever CCommonDimension.Equals decides. The other three
            ' fields compare as case-sensitive text, and objInfo must not be Nothing.
            With objInfo
                If Not Me.AutoInfo.Equals(.AutoInfo) Then Return False
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Dimension.Equals(.Dimension) Then Return False
                If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True

        End Function

    End Class 'CSpecialSize
End Namespace
