Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' リモートパネル設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CRemoteOn

#Region "Member"
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"
        ''' <summary>
        ''' OpeMsg No.
        ''' </summary>
        ''' <remarks></remarks>
        Private myNo As String = ""
#End Region

#Region "Properties"
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' OpeMsg No.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property No() As String
            Get
                Return myNo
            End Get
            Set(ByVal Value As String)
                myNo = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRemoteOn
            ' Enable is text that starts as "False", and No starts empty; both are copied as is.
            Dim objInfo As CRemoteOn = New CRemoteOn
            With objInfo
                .Enable = Me.Enable
                .No = Me.No
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CRemoteOn) As Boolean
            ' Enable and No must both match exactly, case included, so a new object differs from
            ' one whose Enable was set to "false". objInfo must not be Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.No.Equals(.No) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
