' Models one prefix entry together with its position in a collection and an edit-state flag. The
' XmlType attribute serializes the class under the type name PrefixInfo. Callers record changes in
' EditFlag and then ask IsEdited and IsError to classify the entry. Copy duplicates all three
' fields, while Equals compares only the index and the prefix text.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 暗号化文書用パスワードプレフィクスに使用するCPrefixSettingクラスの定義です
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PrefixInfo")> _
    Public Class CPrefixSetting
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region
#Region "Member"
        ''' <summary>
        ''' コレクション内index　配列の位置です
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""
        ''' <summary>
        ''' プレフィクス
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrefix As String = ""
        ''' <summary>
        ''' 編集フラグでEEditFlagの任意の値をセットすることにより編集状況をあらわします
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
#End Region
#Region "Properties"
        ''' <summary>
        ''' コレクション内index　配列の位置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                ' Index is free text; nothing here checks that it matches the entry's real
                ' position in a collection.
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' プレフィクス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Prefix() As String
            Get
                Return myPrefix
            End Get
            Set(ByVal Value As String)
                myPrefix = Value
            End Set
        End Property
        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrefixSetting
            Dim objInfo As CPrefixSetting = New CPrefixSetting
            With objInfo
                .Index = Me.Index
                .Prefix = Me.Prefix
                ' EditFlag is carried over, so a copy of an edited or failed entry gives the same
                ' IsEdited and IsError results as the source.
                .EditFlag = Me.EditFlag
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>同値判定結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrefixSetting) As Boolean
            ' EditFlag is not compared, so two entries with the same index and prefix are equal
            ' even if one is Modified and the other NotRegistered. Both fields use ordinal,
            ' case-sensitive String.Equals, and objInfo must be non-Nothing.
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Prefix.Equals(.Prefix) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' 編集中を返す
        ''' </summary>
        ''' <returns>編集中かの判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' NotRegistered, the initial value, falls to Case Else, as do the error flags, so a
            ' new entry reports False. Only Modified, Appended or Deleted return True.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' エラーを返す
        ''' </summary>
        ''' <returns>エラー判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate return True; every other flag, including
            ' NotRegistered, returns False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' クリア
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only the prefix text is reset to empty. Index and EditFlag keep their values, so an
            ' entry marked Modified stays marked after clearing.
            Prefix = ""
        End Sub
#End Region

    End Class

End Namespace
