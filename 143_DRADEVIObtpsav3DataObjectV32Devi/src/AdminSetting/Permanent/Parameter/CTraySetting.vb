' Describes one tray entry: a tray ID string, a media type string and a nested CSpecialSize. Copy
' copies the two strings and takes the nested size through CSpecialSize.Copy. Equals compares the
' strings and then delegates to CSpecialSize.Equals, so both methods reach down to the size's
' dimension. CTraySettingCollection copies and compares its items through these two methods.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CTraySetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [ユーザー設定項目]カセットサイズ/用紙種類へのTrayID,MediaType,SpecialSizeの組み合わせ情報を表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' TraySettingタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    '''     2006/01/30	   　変更
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CTraySetting
#Region "メンバー変数定義"
        ''' <summary>
        ''' Kept as text; Equals compares it ordinally and case-sensitively.
        ''' </summary>
        Private myTrayID As String = ""             'Drum.数字"MediaType"タグにセット ex."T2",RoleがNormalの時"Tray1"
        ''' <summary>
        ''' Kept as text, so "3" and "03" differ; nothing here checks that the value lies in the
        ''' stated range.
        ''' </summary>
        Private myMediaType As String = ""          'MediaType "0"〜"23"
        ''' <summary>
        ''' Created with the instance so Copy and Equals can dereference it; setting SpecialSize to
        ''' Nothing makes both methods throw.
        ''' </summary>
        Private mySpecialSize As New CSpecialSize   '用紙サイズ情報　例）"320mmx450mm", MediaTypeが"Special" つまり設定されているときぞんざい
#End Region

#Region "プロパティ定義"
        ''' <summary>Drum.数字"MediaType"タグにセット ex."T2",RoleがNormalの時"Tray1"</summary>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property

        ''' <summary>
        ''' MediaType "0"〜"23"
        ''' </summary>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                ' Stored unchanged, with no range check.
                myMediaType = Value '"0"〜"23"
            End Set
        End Property
        ''' <summary>用紙サイズ情報　例）"320mmx450mm", MediaTypeが"Special" つまり設定されているときぞんざい</summary>
        Public Property SpecialSize() As CSpecialSize
            Get
                Return mySpecialSize
            End Get
            Set(ByVal Value As CSpecialSize)
                mySpecialSize = Value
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
        Public Function Copy() As CTraySetting
            Dim NewInfo As New CTraySetting
            With NewInfo
                .TrayID = Me.TrayID
                .MediaType = Me.MediaType
                ' The nested size is duplicated through CSpecialSize.Copy instead of having the
                ' reference assigned, so the copy gets its own CSpecialSize instance.
                .SpecialSize = Me.SpecialSize.Copy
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
        Public Overloads Function Equals(ByVal objInfo As CTraySetting) As Boolean

            ' objInfo must not be Nothing; the two strings are checked before the nested size.
            With objInfo
                If Not Me.TrayID.Equals(.TrayID) Then
                    Return False
                End If
                If Not Me.MediaType.Equals(.MediaType) Then
                    Return False
                End If
                ' Calls the CSpecialSize overload, which compares auto info, size code, dimension
                ' and feed direction in turn.
                If Not Me.SpecialSize.Equals(.SpecialSize) Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region
    End Class

End Namespace
