' Groups the auto-reset settings for copy, scan, fax and box, each held in its own CReset instance
' created when the object is built. Copy builds a new CAutoReset and replaces each of the four
' instances with that instance's Copy result. Equals compares the four in the same order through
' CReset's Equals and returns False at the first mismatch.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' 自動リセットの各設定確認クラス
''' </summary>
''' <remarks></remarks>
Public Class CAutoReset

#Region "プロパティ変数"

	''' <summary>
	''' Each field starts with a fresh CReset, so the properties return a non-Nothing value unless a
	''' caller assigns Nothing through a setter.
	''' </summary>
	Private myCopy As New CReset
	Private myScan As New CReset
	Private myFax As New CReset
	Private myBox As New CReset

#End Region

#Region "プロパティ"

	''' <summary>コピーの設定を取得・設定します</summary>
	''' <value>コピー設定を扱うインスタンス</value>
	''' <returns>コピー設定を扱うインスタンス</returns>
	''' <remarks></remarks>
	Public Property CopyInfo() As CReset
		Get
			Return Me.myCopy
		End Get
		Set(ByVal Value As CReset)
			Me.myCopy = Value
		End Set
	End Property

	''' <summary>スキャンの設定を取得・設定します</summary>
	''' <value>スキャンの設定を扱うインスタンス</value>
	''' <returns>スキャンの設定を扱うインスタンス</returns>
	Public Property Scan() As CReset
		Get
			Return Me.myScan
		End Get
		Set(ByVal Value As CReset)
			Me.myScan = Value
		End Set
	End Property

	''' <summary>ファックスの設定を取得・設定します</summary>
	''' <value>ファックスの設定を扱うインスタンス</value>
	''' <returns>ファックスの設定を扱うインスタンス</returns>
	''' <remarks></remarks>
	Public Property Fax() As CReset
		Get
			Return Me.myFax
		End Get
		Set(ByVal Value As CReset)
			Me.myFax = Value
		End Set
	End Property

	''' <summary>ボックスの設定を取得・設定します</summary>
	''' <value>ボックスの設定を扱うインスタンス</value>
	''' <returns>ボックスの設定を扱うインスタンス</returns>
	''' <remarks></remarks>
	Public Property Box() As CReset
		Get
			Return Me.myBox
		End Get
		Set(ByVal Value As CReset)
			Me.myBox = Value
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
    ''' <returns> インスタンスの複製 </returns>
	''' <remarks></remarks>
    Public Function Copy() As CAutoReset

        Dim objNew As New CAutoReset
        With objNew
            ' Each sub-setting is replaced by its own Copy result rather than the reference, so
            ' the CReset instances the new object created on construction are discarded.
            .CopyInfo = Me.CopyInfo.Copy
            .Scan = Me.Scan.Copy
            .Fax = Me.Fax.Copy
            .Box = Me.Box.Copy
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
    Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean

        ' objInfo and every member on both sides must be non-Nothing, since each comparison calls
        ' Equals on this object's member with the other's member as argument.
        With objInfo
            If Me.CopyInfo.Equals(.CopyInfo) = False Then
                Return False
            End If
            If Me.Scan.Equals(.Scan) = False Then
                Return False
            End If
            If Me.Fax.Equals(.Fax) = False Then
                Return False
            End If
            If Me.Box.Equals(.Box) = False Then
                Return False
            End If
        End With

        Return True

    End Function

End Class
End Namespace
