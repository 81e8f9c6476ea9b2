' Carries three string settings for split output: a value for binding mode, a value for page split
' mode, and a maximum file count kept as text. Copy copies the three strings into a new instance.
' Equals compares them one by one with ordinal string comparison and returns False at the first
' difference. Nothing here parses or range-checks MaxSize, so any numeric check is left to
' callers.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CSplitFile
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [システム仕様設定項目]背綴じ/ページ分割時の分割でファイル数の最大値の表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' SplitFileタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CSplitFile
#Region "メンバー変数定義"

        ''' <summary>
        ''' Both mode values are free strings; the setters accept any text, including values other
        ''' than "match" and "notmatch", and Equals compares them case-sensitively.
        ''' </summary>
        Private myBinary As String = ""         '背綴じ時項目 "match" or  "notmatch" ※ex.TsiSetting Index(2006/01/30)
        Private myPage As String = ""           'ページ分割時項目 "match" or  "notmatch" ※ex.TsiSetting Index(2006/01/30)
        ''' <summary>
        ''' Kept as a string rather than a number, so "5" and "05" are unequal under Equals, and an
        ''' unset maximum is "".
        ''' </summary>
        Private myMaxSize As String = ""        'ページ分割時でファイル数の最大値

#End Region

#Region "プロパティ定義"

        ''' <summary>背綴じ時項目 "match" or  "notmatch"</summary>
        Public Property Binary() As String
            Get
                Return myBinary
            End Get
            Set(ByVal value As String)
                myBinary = value
            End Set
        End Property

        ''' <summary>ページ分割時項目 "match" or  "notmatch"</summary>
        Public Property Page() As String
            Get
                Return myPage
            End Get
            Set(ByVal value As String)
                myPage = value
            End Set
        End Property

        ''' <summary>ページ分割時でファイル数の最大値</summary>
        Public Property MaxSize() As String
            Get
                Return myMaxSize
            End Get
            Set(ByVal Value As String)
                myMaxSize = Value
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
        '''     2006/01/30      変更
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSplitFile

            Dim NewInfo As New CSplitFile
            With NewInfo
                ' Plain assignment is enough for these values because strings are immutable; the
                ' copy and the source can be changed independently afterwards.
                .Binary = Me.Binary
                .Page = Me.Page
                .MaxSize = Me.MaxSize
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
        Public Overloads Function Equals(ByVal objInfo As CSplitFile) As Boolean

            ' objInfo must not be Nothing, and none of the three properties on this instance may
            ' have been set to Nothing, since each check calls Equals on this side's string.
            With objInfo
                If Not Me.Binary.Equals(.Binary) Then
                    Return False
                End If
                If Not Me.Page.Equals(.Page) Then
                    Return False
                End If
                If Not Me.MaxSize.Equals(.MaxSize) Then
                    Return False
                End If
            End With
            ' Reached only when Binary, Page and MaxSize all match exactly.
            Return True

        End Function

#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region
    End Class

End Namespace
