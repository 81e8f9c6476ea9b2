Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' リファレンス選択したグループのデータcsvファイル格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CReferLicenceGroup
#Region "Member"
        ''' <summary>
        ''' SPFに登録したグループの番号
        ''' </summary>
        ''' <remarks></remarks>
        Private myReferGroupNo As String = ""
        ''' <summary>
        ''' SPFに登録したグループの名前
        ''' </summary>
        ''' <remarks></remarks>
        Private myReferGroupName As String = ""
        ''' <summary>
        ''' SPFに登録したグループの実行可能レベル
        ''' </summary>
        ''' <remarks></remarks>
        Private myReferPossibleLevel As String = "0"
#End Region
#Region "Properties"
        ''' <summary>
        ''' SPFに登録したグループの番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property
        ''' <summary>
        ''' SPFに登録したグループの名前
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferGroupName() As String
            Get
                Return myReferGroupName
            End Get
            Set(ByVal Value As String)
                myReferGroupName = Value
            End Set
        End Property
        ''' <summary>
        ''' SPFに登録したグループの実行可能レベル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferPossibleLevel() As String
            Get
                Return myReferPossibleLevel
            End Get
            Set(ByVal Value As String)
                myReferPossibleLevel = Value
            End Set
        End Property
#End Region
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicenceGroup
            ' All three values are copied, including ReferPossibleLevel, which starts as "0"
            ' rather than empty text.
            Dim objInfo As CReferLicenceGroup = New CReferLicenceGroup
            With objInfo

                .ReferGroupNo = Me.ReferGroupNo
                .ReferGroupName = Me.ReferGroupName
                .ReferPossibleLevel = Me.ReferPossibleLevel
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>同値判定結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CReferLicenceGroup) As Boolean

            ' Group number, name and level must all match exactly. The level is text, so "0" and
            ' "00" differ, and a new instance differs from one whose level was set to empty text.
            ' objInfo must not be Nothing.
            With objInfo
                If Not ReferGroupNo.Equals(.ReferGroupNo) Then
                    Return False
                End If
                If Not ReferGroupName.Equals(.ReferGroupName) Then
                    Return False
                End If
                If Not ReferPossibleLevel.Equals(.ReferPossibleLevel) Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
