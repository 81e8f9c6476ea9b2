' Stores a summer time setting as two strings, an enable value and a manual offset value, for XML
' serialization. Copy copies both into a new instance, and Equals compares both with ordinal
' string comparison. No value is parsed or validated here, so any text set through the properties
' is kept as is.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CSummerTime
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [設定項目]日付/サマータイムの表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' SummerTimeタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CSummerTime
#Region "メンバー変数定義"

        ''' <summary>
        ''' Starts as the text "False", not a Boolean; the setter accepts any string, and Equals
        ''' compares it case-sensitively.
        ''' </summary>
        Private myEnable As String = "False"    'サマータイムStandard/Manual
        ''' <summary>
        ''' Empty by default and kept as text, so "+1" and "1" are different values to Equals.
        ''' </summary>
        Private myValue As String = ""          '手動設定時の時差

#End Region

#Region "プロパティ定義"

        ''' <summary>サマータイムStandard/Manual</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property


        ''' <summary>手動設定時の時差</summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' Inside this setter Value names the parameter, not the property, so this line
                ' stores the incoming string.
                myValue = Value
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
        '''     2006/01/30	   　変更
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSummerTime

            Dim NewInfo As New CSummerTime
            With NewInfo
                ' Strings are immutable, so plain assignment gives the copy values that can be
                ' changed independently.
                .Enable = Me.Enable
                .Value = Me.Value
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
        Public Overloads Function Equals(ByVal objInfo As CSummerTime) As Boolean

            ' objInfo must not be Nothing, and neither property on this instance may be Nothing,
            ' because both checks call Equals on this side.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
            End With
            ' Reached only when both Enable and Value match exactly.
            Return True

        End Function

#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region
    End Class

End Namespace
