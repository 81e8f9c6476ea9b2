Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 受信印刷設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CReceivePrint

#Region "Member"
        ''' <summary>
        ''' PCプリント
        ''' </summary>
        Private myPcPrint As String = ""
        '''<summary>
        ''' ファックスプリント
        ''' </summary>
        Private myFaxPrint As String = ""
#End Region

#Region "Properties"
        ''' <summary>
        ''' PCプリント
        ''' </summary>
        Public Property PcPrint() As String
            Get
                Return myPcPrint
            End Get
            Set(ByVal Value As String)
                myPcPrint = Value
            End Set
        End Property
        ''' <summary>
        ''' ファックスプリント
        ''' </summary>
        Public Property FaxPrint() As String
            Get
                Return myFaxPrint
            End Get
            Set(ByVal Value As String)
                myFaxPrint = Value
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
        Public Function Copy() As CReceivePrint
            ' Both settings are strings, so field assignment is a full copy.
            Dim objInfo As CReceivePrint = New CReceivePrint
            With objInfo
                .PcPrint = Me.PcPrint
                .FaxPrint = Me.FaxPrint
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CReceivePrint) As Boolean
            ' PcPrint and FaxPrint must both match exactly, case included. objInfo must not be
            ' Nothing. Two new objects are equal because both start as empty text.
            With objInfo
                If Not Me.PcPrint.Equals(.PcPrint) Then Return False
                If Not Me.FaxPrint.Equals(.FaxPrint) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class


End Namespace
