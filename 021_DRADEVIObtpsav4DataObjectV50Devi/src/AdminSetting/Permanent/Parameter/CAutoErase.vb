' Holds three string settings, an enable flag, a type and a density, with defaults set by field
' initializers. Copy clones all three into a new instance, and Equals compares them in order,
' returning at the first difference.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' 自動消去の各設定確認クラス
''' </summary>
''' <remarks></remarks>
Public Class CAutoErase

#Region "プロパティ変数"

	''' <summary>
	''' Initializers run before the empty constructor body, so every instance starts with Enable
	''' "False" and Type and Density empty, never Nothing.
	''' </summary>
	Private myEnable As String = "False"
	Private myType As String = ""
	Private myDensity As String = ""

#End Region

#Region "プロパティ"

	''' <summary>
	''' タイマー消去機能の使用可否を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property Enable() As String
		Get
			Return Me.myEnable
		End Get
		Set(ByVal Value As String)
			Me.myEnable = Value
		End Set
	End Property

	''' <summary>
	''' 消去種類を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property Type() As String
		Get
			Return Me.myType
		End Get
		Set(ByVal Value As String)
			Me.myType = Value
		End Set
	End Property

	''' <summary>
	''' 消去濃度を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property Density() As String
		Get
			Return Me.myDensity
		End Get
		Set(ByVal Value As String)
			Me.myDensity = Value
		End Set
	End Property

#End Region

#Region "コンストラクタ"

	''' <summary>コンストラクタ処理</summary>
	''' <remarks></remarks>
	Public Sub New()
	End Sub

#End Region

    ''' <summary>
    '''   インスタンスの複製を作成します。
    ''' </summary>
    ''' <returns>インスタンスの複製</returns>
	''' <remarks></remarks>
    Public Function Copy() As CAutoErase

        ' The new instance already holds the defaults; the three assignments then overwrite all of
        ' them with this instance's values.
        Dim objNew As New CAutoErase
        With objNew
            .Enable = Me.Enable
            .Type = Me.Type
            .Density = Me.Density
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
    Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean

        With objInfo
            ' String.Equals here is ordinal and case-sensitive, so "False" and "false" count as
            ' different; objInfo must not be Nothing.
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.Type.Equals(.Type) = False Then
                Return False
            End If
            ' Density is the last check; reaching the Return below means all three fields matched.
            If Me.Density.Equals(.Density) = False Then
                Return False
            End If
        End With

        Return True

    End Function

End Class
End Namespace
