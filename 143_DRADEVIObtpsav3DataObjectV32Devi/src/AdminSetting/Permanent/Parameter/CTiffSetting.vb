' Holds two string settings, an automatic paper selection value and an image position value, as
' serializable properties. Copy copies both into a new instance, and Equals compares both with
' ordinal string comparison. The setters accept any text and both fields start empty, so nothing
' here enforces the listed choices.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CTiffSetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [システム仕様設定項目]用紙選択/0度スキュー画像位置の表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' TiffSettingタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CTiffSetting
#Region "メンバー変数定義"
        ''' <summary>
        ''' Both fields start as "" rather than one of the listed values; code that needs a listed
        ''' value has to set it.
        ''' </summary>
        Private myAutoPaperSelect As String = ""    '自動用紙選択(Selectable(出荷時設定)/Unselectable)
        Private myImagePosition As String = ""      '回転後画像位置初期値(Center(出荷時設定)/LeftTop/LeftBottom/RightTop/RightBottom)

#End Region

#Region "プロパティ定義"

        ''' <summary>自動用紙選択(Selectable(出荷時設定)/Unselectable)</summary>
        Public Property AutoPaperSelect() As String
            Get
                Return myAutoPaperSelect
            End Get
            Set(ByVal Value As String)
                ' Stored unchanged, so "selectable" and "Selectable" would compare as different
                ' values.
                myAutoPaperSelect = Value 'Selectable(出荷時設定)/Unselectable
            End Set
        End Property
        ''' <summary>回転後画像位置初期値(Center(出荷時設定)/LeftTop/LeftBottom/RightTop/RightBottom)</summary>
        Public Property ImagePosition() As String
            Get
                Return myImagePosition
            End Get
            Set(ByVal Value As String)
                ' Stored unchanged, with no check against the listed positions.
                myImagePosition = Value 'Center(出荷時設定)/LeftTop/LeftBottom/RightTop/RightBottom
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
        Public Function Copy() As CTiffSetting

            Dim NewInfo As New CTiffSetting
            With NewInfo
                ' Plain string assignment is enough, since strings are immutable.
                .AutoPaperSelect = Me.AutoPaperSelect
                .ImagePosition = Me.ImagePosition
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
        Public Overloads Function Equals(ByVal objInfo As CTiffSetting) As Boolean

            ' objInfo must not be Nothing; the first differing string returns False.
            With objInfo
                If Not Me.AutoPaperSelect.Equals(.AutoPaperSelect) Then
                    Return False
                End If
                If Not Me.ImagePosition.Equals(.ImagePosition) Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
