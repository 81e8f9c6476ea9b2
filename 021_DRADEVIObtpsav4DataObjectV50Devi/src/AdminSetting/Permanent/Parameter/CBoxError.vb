Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' 4桁以上ボックス番号入力時エラー通知の設定状態クラス
''' </summary>
''' <remarks></remarks>
Public Class CBoxError

#Region "プロパティ変数"

	''' <summary>
	''' Both start empty rather than "Off". An instance left at its defaults does not equal one set
	''' to "Off".
	''' </summary>
	Private myOver4Digit As String
    Private myUnregisteredBox As String

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 4桁以上ボックス番号入力時エラー通知の設定を取得・設定します
    ''' </summary>
    ''' <value>On or Off</value>
    ''' <returns>On or Off</returns>
    ''' <remarks></remarks>
    Public Property Over4Digit() As String
        Get
            Return Me.myOver4Digit
        End Get
        Set(ByVal Value As String)
            Me.myOver4Digit = Value
        End Set
    End Property

    ''' <summary>
    ''' 未登録ボックスアクセス時エラー通知の設定を取得・設定します
    ''' </summary>
    ''' <value>On or Off</value>
    ''' <returns>On or Off</returns>
    ''' <remarks></remarks>
    Public Property UnregisteredBox() As String
        Get
            Return Me.myUnregisteredBox
        End Get
        Set(ByVal Value As String)
            Me.myUnregisteredBox = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>コンストラクタ処理</summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.myOver4Digit = ""
        Me.myUnregisteredBox = ""
    End Sub


#End Region

    ''' <summary>
    '''   インスタンスの複製を作成します。
    ''' </summary>
    ''' <returns> インスタンスの複製 </returns>
    ''' <remarks></remarks>
    Public Function Copy() As CBoxError

        Dim objNew As New CBoxError
        With objNew
            .Over4Digit = Me.Over4Digit
            .UnregisteredBox = Me.UnregisteredBox
        End With

        Return objNew

    End Function

    ''' <summary>
    '''   同じ値を保持しているか評価します。 
    ''' </summary>
    ''' <param name="objInfo"> 評価対象のインスタンス </param>
    ''' <returns>
    '''   true : 同じ値を保持している 
    '''   false: 保持している値が異なる
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean

        ' A Nothing argument throws NullReferenceException. Both flags are compared as exact,
        ' case-sensitive text.
        With objInfo
            If Me.Over4Digit.Equals(.Over4Digit) = False Then
                Return False
            End If
            If Me.UnregisteredBox.Equals(.UnregisteredBox) = False Then
                Return False
            End If
        End With

        Return True

    End Function

End Class
End Namespace
