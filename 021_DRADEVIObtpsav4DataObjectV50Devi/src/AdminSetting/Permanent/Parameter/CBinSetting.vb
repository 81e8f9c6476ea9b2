' Holds two bin tray setting strings, with Copy to clone them and Equals to compare them.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' ビンの設定結果クラス
	''' </summary>
	Public Class CBinSetting
        Private myTray1 As String
        Private myTray2 As String

		''' <summary>ビン・トレイ１の取得・設定</summary>
		''' <value>ビン・トレイ１の設定</value>
		''' <returns>ビン・トレイ１の設定</returns>
        Public Property Tray1() As String
            Get
                Return Me.myTray1
            End Get
            Set(ByVal value As String)
                Me.myTray1 = value
            End Set
        End Property

		''' <summary>ビン・トレイ２の取得・設定</summary>
		''' <value>ビン・トレイ２の設定</value>
		''' <returns>ビン・トレイ２の設定</returns>
        Public Property Tray2() As String
            Get
                Return Me.myTray2
            End Get
            Set(ByVal value As String)
                Me.myTray2 = value
            End Set
        End Property

		''' <summary>コンストラクタ</summary>
		Public Sub New()
            ' Both trays start as String.Empty rather than Nothing, so Equals on a freshly built
            ' instance can call String.Equals without a null check.
            Me.myTray1 = String.Empty
            Me.myTray2 = String.Empty

        End Sub

		''' <summary>
		''' インスタンスの複製を作成します
		''' </summary>
		''' <returns>複製インスタンス</returns>
		Public Function Copy() As CBinSetting
			Dim objNew As New CBinSetting

            With objNew
                ' Strings are immutable, so sharing the references still gives a clone whose trays
                ' change independently of this instance.
                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2
            End With

			Return objNew
		End Function

		''' <summary>
		''' 同じ値を保持しているか比較をする
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean

            ' The comparison is ordinal and case-sensitive: a Tray1 of "A" against "a" returns
            ' False. objInfo must not be Nothing.
            With objInfo
                If Me.Tray1.Equals(.Tray1) = False Then
                    Return False
                End If
                If Me.Tray2.Equals(.Tray2) = False Then
                    Return False
                End If
            End With

            ' Reached only when both trays match.
            Return True

		End Function

	End Class
End Namespace
