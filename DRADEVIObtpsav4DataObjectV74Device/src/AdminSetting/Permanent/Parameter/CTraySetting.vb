Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' トレイ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTraySetting

        ''' <summary>トレイID</summary>
        Private myTrayID As String = ""
        ''' <summary>用紙種別</summary>
        Private myMediaType As String = ""
        ''' <summary>特殊用紙</summary>
        Private mySpecialSize As New CSpecialSize

#Region "Properties"

        ''' <summary>
        ''' トレイID
        ''' </summary>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal value As String)
                myTrayID = value
            End Set
        End Property

        ''' <summary>
        ''' 用紙種別
        ''' </summary>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal value As String)
                myMediaType = value
            End Set
        End Property

        ''' <summary>
        ''' 特殊用紙
        ''' </summary>
        Public Property SpecialSize() As CSpecialSize
            Get
                ' Created when the tray is constructed. Setting it to Nothing makes Copy and
                ' Equals throw.
                Return mySpecialSize
            End Get
            Set(ByVal value As CSpecialSize)
                mySpecialSize = value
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
        Public Function Copy() As CTraySetting
            Dim objNew As New CTraySetting

            With objNew
                .TrayID = Me.TrayID
                .MediaType = Me.MediaType
                ' SpecialSize.Copy in turn calls Dimension.Copy instead of sharing the reference.
                .SpecialSize = Me.SpecialSize.Copy()
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Function Equals(ByVal objInfo As CTraySetting) As Boolean

            ' objInfo must not be Nothing. TrayID and MediaType are compared ordinally, and
            ' SpecialSize is compared field by field, including its Dimension.
            With objInfo
                If Me.TrayID.Equals(.TrayID) = False Then Return False
                If Me.MediaType.Equals(.MediaType) = False Then Return False
                If Me.SpecialSize.Equals(.SpecialSize) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
