' Keeps the auto-reset setting as three strings, an enable value, a default value and a time in
' seconds, for XML serialization. Copy copies all three into a new instance. Equals compares them
' in order and returns False at the first difference. Time stays text, so no range or unit check
' happens here.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CSystemAutoReset
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [システム仕様設定項目]システム初期画面に遷移するまでの時間の表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' SystemAutoResetタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CSystemAutoReset
#Region "メンバー変数定義"
        ''' <summary>
        ''' Starts as the text "False"; the setter takes any string, so letter case matters when
        ''' Equals compares it.
        ''' </summary>
        Private myEnable As String = "False"    'リセット機能を無効(有効にするとCADにて"Default"有効)
        ''' <summary>
        ''' Empty by default; an empty value is compared like any other string, so "" and an
        ''' explicit value are unequal.
        ''' </summary>
        Private myDefault As String = ""        'Enable=True時、省略可
        ''' <summary>
        ''' Text, not a number: "60" and "060" differ under Equals, and an unset time is "".
        ''' </summary>
        Private myTime As String = ""           '未設定時あり。秒単位
#End Region

#Region "プロパティ定義"

        ''' <summary>リセット機能を無効(有効にするとCADにて"Default"有効)</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Enable=True時、省略可</summary>
        Public Property DefaultInfo() As String
            Get
                Return myDefault
            End Get
            Set(ByVal value As String)
                myDefault = value
            End Set
        End Property

        ''' <summary>未設定時あり。秒単位</summary>
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal value As String)
                myTime = value
            End Set
        End Property
#End Region

#Region "コンストラクタ/デストラクタ"

#End Region

#Region "パブリックメソッド"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトのインスタンスを複製します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/01/27	    新規作成
        '''     2006/01/30	　　変更 
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSystemAutoReset

            Dim NewInfo As New CSystemAutoReset
            With NewInfo
                .Enable = Me.Enable
                ' XmlSerializer names elements after properties, so this value is written as
                ' DefaultInfo, not under the name of its backing field myDefault.
                .DefaultInfo = Me.DefaultInfo
                .Time = Me.Time
            End With
            Return NewInfo

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 内容が一致するか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果 True/False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/01/27	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean

            ' objInfo must not be Nothing; each string comparison is ordinal and case-sensitive.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.DefaultInfo.Equals(.DefaultInfo) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
            End With
            ' Reached only when Enable, DefaultInfo and Time all match.
            Return True

        End Function

#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region
    End Class

End Namespace
