' Holds one color-management string, "Black" or "Color" per its constants, with Copy and Equals to
' duplicate and compare it. New instances start as "Color".
Option Explicit On
Option Strict On

Namespace UserAuth.Parameter

    ''' <summary>ユーザー・グループのカラー管理方法を表すオブジェクト</summary>
    Public Class CUserAndTrack

#Region "メンバー変数の宣言"

        Private myColorManage As String

#End Region

#Region "定数の宣言"

        ''' <summary>A4黒くんフラグが有効であることを表す値</summary>
        Public Const ColorManage_Black As String = "Black"
        ''' <summary>A4黒くんフラグが無効であることを表す値、本クラスシリアライズ時の初期値</summary>
        Public Const ColorManage_Color As String = "Color"

#End Region

#Region "プロパティの宣言"
        ''' <summary>A4黒くんフラグが有効であることを表す値、またはA4黒くんフラグが無効であることを表す値</summary>
        Public Property ColorManage() As String
            Get
                Return myColorManage
            End Get
            Set(ByVal value As String)
                ' The setter accepts any string, and nothing limits it to the two constants.
                myColorManage = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ColorManage = ColorManage_Color     'A4黒くんフラグが無効であることを表す値、本クラスシリアライズ時の初期値
        End Sub
#End Region

#Region "メソッドの定義"
        ''' <summary>データのコピーを作成します</summary>
        ''' <returns>生成されたオブジェクト</returns>
        Public Function Copy() As CUserAndTrack
            Dim objInfo As CUserAndTrack
            objInfo = New CUserAndTrack
            With objInfo
                .ColorManage = Me.ColorManage
            End With
            Return objInfo
        End Function

        ''' <summary>データを比較します</summary>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserAndTrack) As Boolean
            With objInfo
                ' Ordinal and case-sensitive, so "black" does not equal "Black". objInfo must not
                ' be Nothing.
                If Not Me.ColorManage.Equals(.ColorManage) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
