' Holds one suffix entry: an index string, a suffix string and an edit-state flag from EEditFlag.
' Copy duplicates all three, while Equals compares only index and suffix, so the edit flag does
' not affect equality. IsEdited and IsError classify the entry by its flag alone, and
' CSuffixSettingCollection aggregates both over its items. ClearData empties just the suffix and
' leaves the index and flag in place.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CSuffixSetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [システム仕様設定項目]サフィックスの表遷移クラスです。
    ''' </summary>
    ''' <remarks>
    ''' Suffixタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	新規作成
    '''     2006/02/21	変更(myIndex,mySuffixを数値からString,文字列に変更)
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CSuffixSetting
#Region "メンバー変数定義"

        ''' <summary>
        ''' Kept as text, so Equals treats "1" and "01" as different indexes.
        ''' </summary>
        Private myIndex As String = ""               '抜き取り空きスペースの個数(A4換算)
        ''' <summary>
        ''' Stored as given; nothing in this class computes it.
        ''' </summary>
        Private mySuffix As String = ""              'Paper形式名称　Drumの枚数を基にプログラムにより算出 
        ''' <summary>
        ''' New entries start NotRegistered, for which both IsEdited and IsError return False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered   '編集データ管理用フラグ

#End Region

#Region "プロパティ定義"

        ''' <summary>抜き取り空きスペースの個数(A4換算)</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>Paper形式名称　Drumの枚数を基にプログラムにより算出 </summary>
        Public Property Suffix() As String
            Get
                Return mySuffix
            End Get
            Set(ByVal Value As String)
                mySuffix = Value
            End Set
        End Property
        ''' <summary>
        ''' Serialized and copied like the other values but not compared by Equals.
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
        ''' 	2006/01/27	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSuffixSetting
            ' The new instance starts from the class defaults, all of which are overwritten below.
            Dim NewInfo As New CSuffixSetting

            With NewInfo
                .Index = Me.Index
                .Suffix = Me.Suffix
                ' Copying the flag keeps IsEdited and IsError identical on the duplicate.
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
        ''' 	2006/01/27	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CSuffixSetting) As Boolean

            ' objInfo must not be Nothing; each comparison is ordinal and case-sensitive, and the
            ' first mismatch returns False.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Suffix.Equals(.Suffix) Then
                    Return False
                End If
            End With
            Return True

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 編集されているかどうか
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/21	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edits; NotRegistered, Registered, the error
            ' states and any other value return False.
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
            ' Only OnError and OnErrorDuplicate return True; every other flag value gives False.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
            Return False
        End Function
#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region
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
            ' Index and edit flag are kept, so a cleared entry keeps its index and its edit state;
            ' only the suffix becomes "".
            Me.Suffix = ""
        End Sub

    End Class

End Namespace
