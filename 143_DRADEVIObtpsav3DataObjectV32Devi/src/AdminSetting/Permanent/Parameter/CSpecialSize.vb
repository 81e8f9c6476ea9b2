' Holds one special paper size entry as four values: an auto flag string, a size code, a dimension
' object and a feed direction. They are exposed as read/write properties so XmlSerializer can
' write and read them. Copy builds a new instance value by value, passing the dimension through
' its own Copy. Equals compares the same four values in order and stops at the first mismatch.
' CTraySetting holds one of these and calls both methods from its own Copy and Equals, so a value
' added here must also be handled in both methods.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CSpecialSize
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [ユーザー設定項目]カセットサイズ/用紙種類の独自情報を表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' SpecialSizeタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CSpecialSize
#Region "メンバー変数定義"

        ''' <summary>
        ''' The strings start as empty text rather than Nothing so that Equals can call
        ''' String.Equals on them without a null check; setting any of them to Nothing through its
        ''' property makes a later Equals on this instance throw.
        ''' </summary>
        Private myAuto As String = ""               '自動情報 ※変数追加　2006/01/27
        Private mySizeCode As String = ""           '用紙サイズコード
        ''' <summary>
        ''' Created together with the instance so that Copy and Equals, which both dereference it,
        ''' work on a new object; assigning Nothing to Dimension makes both methods throw.
        ''' </summary>
        Private myDimension As New Device.Common.CCommonDimension   '用紙サイズ情報 ※変更　2006/01/29
        Private myFeedDirection As String = ""      '給紙方向

#End Region

#Region "プロパティ定義"

        ''' <summary>自動情報</summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property


        ''' <summary>用紙サイズコード</summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        ''' <summary>用紙サイズ情報</summary>
        Public Property Dimension() As Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As Device.Common.CCommonDimension)
                myDimension = Value
            End Set
        End Property


        ''' <summary>給紙方向 "Long" or "Short"</summary>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal value As String)
                ' Stored unchanged with no check, so text other than "Long" or "Short" is kept and
                ' compared like any other string.
                myFeedDirection = value '"Long"(縦) or "Short"(横)
            End Set
        End Property

#End Region

#Region "コンストラクタ/デストラクタ"

#End Region

#Region "パブリックメソッド"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトのインスタンスを複製します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/01/27	    新規作成
        '''     2006/01/30	   　変更
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSpecialSize

            ' The new instance starts with its own default dimension, which is replaced below.
            Dim NewInfo As New CSpecialSize
            With NewInfo
                .AutoInfo = Me.AutoInfo
                .SizeCode = Me.SizeCode
                ' The dimension is taken through its own Copy instead of having the reference
                ' assigned, so the new instance holds the object that Dimension.Copy returns
                ' rather than this one's.
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection
            End With
            Return NewInfo

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 内容が一致するか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果 True/False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/01/27	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CSpecialSize) As Boolean
            ' objInfo must not be Nothing, because the first check inside the With block already
            ' dereferences it.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "Long" and "long" count as
                ' different feed directions and different auto values.
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                ' The dimension comparison is handed to the dimension object itself.
                If Not Me.Dimension.Equals(.Dimension) Then
                    Return False
                End If
                If Not Me.FeedDirection.Equals(.FeedDirection) Then
                    Return False
                End If
            End With
            ' Reached only when all four values match.
            Return True

        End Function

#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region
    End Class

End Namespace
