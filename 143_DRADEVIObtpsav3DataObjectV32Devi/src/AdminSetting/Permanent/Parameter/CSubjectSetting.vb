' Models one numbered subject entry: a number string, an entry flag stored as "True"/"False" text,
' a title, and an edit-state flag from EEditFlag. XmlSerializer writes the string Entry, while
' IsEntry converts it to and from Boolean and is excluded from XML. Copy duplicates all four
' values, but Equals compares only number, entry and title, so the edit flag plays no part in
' equality. SetDefault and ClearData reset content. IsEntryByFlag, IsEdited, IsError and IsExist
' classify the item by its edit flag alone, and CSubjectSettingCollection aggregates IsEdited and
' IsError over its items.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CSubjectSetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [システム仕様設定項目]件名の表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' SubjectSettingタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	新規作成
    ''' 	2006/01/31	SetDeafult、IsEntry変更
    ''' 	2006/02/02	IsDefault文字列Noから数値Noに変更
    ''' 	2006/02/28	IsEntryByFlag,IsEntry,ClearData追加
    ''' 	2006/03/20	SharpOSC3変更に伴う処理の追加
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CSubjectSetting
#Region "メンバー変数定義"

        ''' <summary>
        ''' Compared as text in Equals but as a number in IsDefault, so "03" and "3" differ for
        ''' Equals yet match for IsDefault.
        ''' </summary>
        Private mySubjectNo As String = ""                          '件名番号 "00" 〜 "09"
        ''' <summary>
        ''' Starts as CStr(False), which is "False", so IsEntry can read it with CBool on a new
        ''' instance; text that CBool cannot convert makes IsEntry throw.
        ''' </summary>
        Private myEntry As String = CStr(False)                     '件名番号設定有無  "True" or "False"
        ''' <summary>
        ''' The setter does not enforce a length; any string is stored and compared as is.
        ''' </summary>
        Private mySubjectTitle As String = ""                       '文字列 半角40桁まで
        ''' <summary>
        ''' A new item starts NotRegistered, which IsEntryByFlag, IsEdited and IsError all treat as
        ''' False, so IsExist is False too.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered   '編集データ管理用フラグ

#End Region

#Region "プロパティ定義"
        ''' <summary>件名番号 "00" 〜 "09"</summary>
        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal value As String)
                mySubjectNo = value
            End Set
        End Property
        ''' <summary>件名番号設定有無  "True" or "False"</summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>文字列 半角40桁まで</summary>
        Public Property SubjectTitle() As String
            Get
                Return mySubjectTitle
            End Get
            Set(ByVal Value As String)
                mySubjectTitle = Value
            End Set
        End Property
        ''' <summary>
        ''' The edit flag is serialized like the other public properties and is copied by Copy, but
        ''' Equals does not look at it.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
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
        ''' 	2006/01/27	新規作成
        ''' 	2006/01/31	 変更
        '''     2006/03/20  SharpOSC3変更に伴う処理の追加
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSubjectSetting
            ' The new instance begins with the class defaults, and every one of them is
            ' overwritten below.
            Dim NewInfo As New CSubjectSetting

            With NewInfo
                .SubjectNo = Me.SubjectNo
                .Entry = Me.Entry
                .SubjectTitle = Me.SubjectTitle
                ' Carrying the edit flag over makes the duplicate give the same IsEntryByFlag,
                ' IsEdited, IsError and IsExist results as the source.
                .EditFlag = Me.EditFlag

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
        Public Overloads Function Equals(ByVal objInfo As CSubjectSetting) As Boolean

            ' objInfo must not be Nothing; the With block dereferences it on the first check.
            With objInfo
                ' Only the three content values are compared, each ordinally and case-sensitively;
                ' an item flagged Deleted equals an otherwise identical Registered one.
                If Not Me.SubjectNo.Equals(.SubjectNo) Then
                    Return False
                End If
                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not Me.SubjectTitle.Equals(.SubjectTitle) Then
                    Return False
                End If
            End With
            Return True

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' デフォルトの設定にする
        ''' <para>_DoInit＝Trueの場合、SubjectNoとEditflagの初期化も行う。</para>
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/01	新規作成
        ''' 	2006/01/31	 変更
        ''' 	2006/02/10	Boolean型でエントリ判定
        ''' 	2006/02/28	mySubjectNoを''から数字に変更(為：CollectionではNothingの変数を持つと削除が正しく動かない)
        '''                 [_DoInit]追加
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False only the content is reset, so the item keeps its number and edit
            ' state; with True it also returns to the empty number and NotRegistered state of a
            ' new instance.
            If _DoInit = True Then
                mySubjectNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            ' Entry and title are always reset, to the same values a new instance starts with.
            myEntry = CStr(False)
            mySubjectTitle = ""

        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' デフォルトの内容かどうか？
        ''' </summary>
        ''' <returns>デフォルトの内容ならTrue 違えばFalse</returns>
        ''' <param name="strDefaultNo">デフォルトの件名Noを示す文字列</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/02	新規作成
        '''     2006/02/02  変更
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides must be numeric text; if either fails IsNumeric the result is False
            ' rather than an exception, so an empty SubjectNo never matches.
            If IsNumeric(Me.mySubjectNo) = False Then
                Return False
            End If
            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If

            ' Compared as integers, so leading zeros do not matter: SubjectNo "03" with
            ' strDefaultNo "3" gives 3 = 3 and returns True. Numeric text beyond the Integer range
            ' makes CInt throw.
            If CInt(Me.mySubjectNo) = CInt(strDefaultNo) Then
                Return True
            End If

            Return False
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 編集フラグによる登録状態
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/28	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function IsEntryByFlag() As Boolean

            ' Modified, Appended and Registered count as entered; NotRegistered, Deleted and any
            ' other value, including the two error states, fall through to False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True

                Case EEditFlag.NotRegistered, EEditFlag.Deleted

                Case Else

            End Select
            Return False
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 編集されているかどうか
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/10	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function IsEdited() As Boolean

            ' Deleted counts as edited here but not as entered in IsEntryByFlag, and Registered is
            ' the reverse; the error states are neither edited nor entered.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else

            End Select
            Return False
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' エラーデータかどうか
        ''' </summary>
        ''' <returns>
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/03/06	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function IsError() As Boolean

            ' Only OnError and OnErrorDuplicate return True; every other flag value returns False.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 存在するべきデータか
        ''' </summary>
        ''' <returns>
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/03/06	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function IsExist() As Boolean
            ' True for an item that is entered by its flag or is in an error state, so an item in
            ' error still counts as existing while NotRegistered and Deleted items do not. Or
            ' evaluates both calls, and neither changes state.
            Return (Me.IsEntryByFlag Or Me.IsError)
        End Function


#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' データがあるかどうか？(myEntryプロパティの拡張)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/10	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        <XmlIgnoreAttribute()> _
        Public Property IsEntry() As Boolean
            Get
                ' Reads the Entry string with CBool; the default "False" gives False, and text
                ' CBool cannot convert, such as an empty string, throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so writing through IsEntry keeps
                ' Entry in the form that Equals compares and XmlSerializer writes.
                myEntry = CStr(Value)
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' データクリア
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/28	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Sub ClearData()
            ' Only the title is cleared; the number, entry flag and edit flag stay as they are,
            ' unlike SetDefault, which also resets the entry flag.
            Me.SubjectTitle = ""
        End Sub

    End Class

End Namespace
