' Holds one entry with an index, a destination kind, a content string and four
' destination-specific values, all as strings for XML serialization. Public constants name the
' destination kinds, but the Destination setter takes any string and the field starts empty. Copy
' copies all seven strings into a new instance. Equals compares all seven in order, so values
' belonging to destinations other than the selected one still affect equality. CTsiCollection
' copies and compares its items through these methods.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CTsiSetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [ユーザー設定項目]機器情報へのIndex, Destination, TsiInfo, BoxNo, Email, AbbrNo, GroupAbbrNoの組み合わせ情報を表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' TsiSettingタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    '''     2006/01/30	   　変更(Index,TsiInfoの型)
    '''     2006/02/27     Const Destination_**　追加
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CTsiSetting
#Region "メンバー変数定義"

        '--------メンバー変数---------
        Private myIndex As String = ""          'TSI番号 "00"〜"31"
        ''' <summary>
        ''' The default "" matches none of the Destination_ constants below.
        ''' </summary>
        Private myDestination As String = ""    'Nothing, None, Box, Abbr, GroupAbbr
        Private myTsiInfo As String = ""        'TSIの内容(文字列)
        ''' <summary>
        ''' BoxNo, Email, AbbrNo and GroupAbbrNo are stored independently; changing Destination does
        ''' not clear the ones that no longer apply.
        ''' </summary>
        Private myBoxNo As String = ""          'Box番号
        Private myEmail As String = ""          'Email
        Private myAbbrNo As String = ""         'Abbr番号
        Private myGroupAbbrNo As String = ""    'GroupAbbr番号

        '-------Const---------
        Public Const Destination_None As String = "None"    'TSI設定時未選択
        ''' <summary>
        ''' Compare Destination against these constants rather than literals; string comparison is
        ''' case-sensitive, so "box" would not match Destination_Box.
        ''' </summary>
        Public Const Destination_Box As String = "Box"      'Box設定
        Public Const Destination_Abbr As String = "Abbr"    'Abbr設定
        Public Const Destination_GroupAbbr As String = "GroupAbbr"   'GroupAbbr設定

#End Region

#Region "プロパティ定義"
        ''' <summary>TSI番号 "00"〜"31"</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                ' Kept as text, so "1" and "01" are different indexes under Equals; nothing here
                ' checks the range.
                myIndex = Value
            End Set
        End Property

        ''' <summary>Nothing, None, Box, Abbr, GroupAbbr</summary>
        Public Property Destination() As String
            Get
                Return myDestination
            End Get
            Set(ByVal Value As String)
                myDestination = Value
            End Set
        End Property

        ''' <summary>TSIの内容(文字列)</summary>
        Public Property TsiInfo() As String
            Get
                Return myTsiInfo
            End Get
            Set(ByVal Value As String)
                myTsiInfo = Value
            End Set
        End Property

        ''' <summary>Box番号</summary>
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal Value As String)
                myBoxNo = Value
            End Set
        End Property

        ''' <summary>Email</summary>
        Public Property Email() As String
            Get
                Return myEmail
            End Get
            Set(ByVal Value As String)
                myEmail = Value
            End Set
        End Property

        ''' <summary>Abbr番号</summary>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property

        ''' <summary>GroupAbbr番号</summary>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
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
        Public Function Copy() As CTsiSetting
            Dim NewInfo As New CTsiSetting
            ' All seven values are copied, including those not used by the current destination.
            With NewInfo
                .Index = Me.Index
                .Destination = Me.Destination
                .TsiInfo = Me.TsiInfo
                .BoxNo = Me.BoxNo
                .Email = Me.Email
                .AbbrNo = Me.AbbrNo
                .GroupAbbrNo = Me.GroupAbbrNo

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
        Public Overloads Function Equals(ByVal objInfo As CTsiSetting) As Boolean

            ' objInfo must not be Nothing; the checks run in field order and stop at the first
            ' difference.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Destination.Equals(.Destination) Then
                    Return False
                End If
                If Not Me.TsiInfo.Equals(.TsiInfo) Then
                    Return False
                End If
                If Not Me.BoxNo.Equals(.BoxNo) Then
                    Return False
                End If
                ' Email is compared exactly, so addresses differing only in letter case count as
                ' different.
                If Not Me.Email.Equals(.Email) Then
                    Return False
                End If
                If Not Me.AbbrNo.Equals(.AbbrNo) Then
                    Return False
                End If
                If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then
                    Return False
                End If
            End With
            ' Reached only when all seven strings match.
            Return True

        End Function
#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region
    End Class

End Namespace
