Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 機密コピープログラム
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProtectCopyProgram

#Region "Member"
        ''' <summary>
        ''' KeyNo.
        ''' </summary>
        ''' <remarks></remarks>
        Private myKeyNo As String = ""
        ''' <summary>
        ''' Lock
        ''' </summary>
        ''' <remarks></remarks>
        Private myLock As String = ""
#End Region

#Region "Properties"
        ''' <summary>
        ''' KeyNo.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
        End Property
        ''' <summary>
        ''' Lock
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Lock() As String
            Get
                Return myLock
            End Get
            Set(ByVal Value As String)
                myLock = Value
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
        Public Function Copy() As CProtectCopyProgram
            ' Both values are strings, so field assignment is a full copy.
            Dim objInfo As CProtectCopyProgram = New CProtectCopyProgram
            With objInfo
                .KeyNo = Me.KeyNo
                .Lock = Me.Lock
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CProtectCopyProgram) As Boolean
            ' KeyNo and Lock must both match exactly, case included. objInfo must not be Nothing.
            ' Two new instances are equal because both strings start as empty text.
            With objInfo
                If Not Me.KeyNo.Equals(.KeyNo) Then Return False
                If Not Me.Lock.Equals(.Lock) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
