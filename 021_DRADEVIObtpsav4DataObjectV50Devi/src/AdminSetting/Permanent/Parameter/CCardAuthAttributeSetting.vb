' Bundles the card authentication attribute settings held in five objects, Ssfc, LegicPid,
' MifarePid, HidIClass and FelicaPrivate, each built when the instance is created. Copy produces a
' new instance whose five members come from each member's own Copy. Equals compares the five
' through their own Equals and returns False at the first mismatch, in the order Ssfc, LegicPid,
' MifarePid, HidIClass, FelicaPrivate.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' カード認証属性の結果クラス
''' </summary>
''' <remarks></remarks>
Public Class CCardAuthAttributeSetting

#Region "プロパティ変数"

	''' <summary>
	''' All five fields are created on construction, so Copy and Equals can call members on them
	''' unless a setter has stored Nothing.
	''' </summary>
	Private mySsfc As New CSsfc
	Private myLegicPid As New CLegicPid
	Private myMifarePid As New CMifarePid
	Private myHidIClass As New CHidIClass
    Private myFelicaPrivate As New CFelicaPrivate

#End Region

#Region "プロパティ"

	''' <summary>SSFCの設定を取得・設定します</summary>
	''' <value>SSFCの設定を扱うインスタンス</value>
	''' <returns>SSFCの設定を扱うインスタンス</returns>
	''' <remarks></remarks>
	Public Property Ssfc() As CSsfc
		Get
			Return Me.mySsfc
		End Get
		Set(ByVal Value As CSsfc)
			Me.mySsfc = Value
		End Set
	End Property

	''' <summary>LegicPIDの設定を取得・設定します</summary>
	''' <value>LegicPIDの設定を扱うインスタンス</value>
	''' <returns>LegicPIDの設定を扱うインスタンス</returns>
	''' <remarks></remarks>
	Public Property LegicPid() As CLegicPid
		Get
			Return Me.myLegicPid
		End Get
		Set(ByVal Value As CLegicPid)
			Me.myLegicPid = Value
		End Set
	End Property

	''' <summary>MifarePIDの設定を取得・設定します</summary>
	''' <value>MifarePIDの設定を扱うインスタンス</value>
	''' <returns>MifarePIDの設定を扱うインスタンス</returns>
	''' <remarks></remarks>
	Public Property MifarePid() As CMifarePid
		Get
			Return Me.myMifarePid
		End Get
		Set(ByVal Value As CMifarePid)
			Me.myMifarePid = Value
		End Set
	End Property

	''' <summary>HidIClassの設定を取得・設定します</summary>
	''' <value>HidIClassの設定を扱うインスタンス</value>
	''' <returns>HidIClassの設定を扱うインスタンス</returns>
	''' <remarks></remarks>
	Public Property HidIClass() As CHidIClass
		Get
			Return Me.myHidIClass
		End Get
		Set(ByVal Value As CHidIClass)
			Me.myHidIClass = Value
		End Set
	End Property

    ''' <summary>FelicaPrivateの設定を取得・設定します</summary>
    ''' <value>FelicaPrivateの設定を扱うインスタンス</value>
    ''' <returns>FelicaPrivateの設定を扱うインスタンス</returns>
    ''' <remarks></remarks>
    Public Property FelicaPrivate() As CFelicaPrivate
        Get
            Return Me.myFelicaPrivate
        End Get
        Set(ByVal Value As CFelicaPrivate)
            Me.myFelicaPrivate = Value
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
    Public Function Copy() As CCardAuthAttributeSetting

        ' The new instance first builds its own five default objects; the With block then replaces
        ' each one with a copy of this instance's member.
        Dim objNew As New CCardAuthAttributeSetting
        With objNew
            .Ssfc = Me.Ssfc.Copy
            .LegicPid = Me.LegicPid.Copy
            .MifarePid = Me.MifarePid.Copy
            .HidIClass = Me.HidIClass.Copy
            .FelicaPrivate = Me.FelicaPrivate.Copy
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
    Public Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean

        ' objInfo must not be Nothing. Comparison stops at the first member whose Equals returns
        ' False, so later members are not examined.
        With objInfo
            If Me.Ssfc.Equals(.Ssfc) = False Then
                Return False
            End If
            If Me.LegicPid.Equals(.LegicPid) = False Then
                Return False
            End If
            If Me.MifarePid.Equals(.MifarePid) = False Then
                Return False
            End If
            If Me.HidIClass.Equals(.HidIClass) = False Then
                Return False
            End If
            If Me.FelicaPrivate.Equals(.FelicaPrivate) = False Then
                Return False
            End If
        End With

        ' True means all five members reported equal. This overload is not an override of
        ' Object.Equals, so calls made through an Object reference use the default equality.
        Return True

    End Function

End Class
End Namespace
