' Holds one program page entry: an index, a page name, a data-present flag kept as Boolean text,
' and an edit state. Copy, Equals and SetDefault move or reset these values. IsEntryByFlag,
' IsEdited, IsError and IsExist sort the edit state into groups, and CProgramPageNameList's
' IsError and IsEdited call them on each entry in turn. Index and EditFlag can survive a reset
' that empties the rest.
#Region " Option, Import "

Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
#End Region

Namespace Address.Parameter
''' <summary>
''' CProgramPageName クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
Public Class CProgramPageName

#Region "定数"

#End Region

#Region "メンバー変数"

    Private myIndex As String
    Private myName As String
    ''' <summary>
    ''' Edit state read by IsEntryByFlag, IsEdited and IsError; Copy carries it over but Equals does
    ''' not compare it.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag
    ''' <summary>
    ''' Kept as the text CStr gives for a Boolean so IsEntry can turn it back with CBool.
    ''' </summary>
    Private myEntry As String

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 順序インデックス　0～99
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal Value As String)
            Me.myIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' プログラムページ名称
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal Value As String)
            Me.myName = Value
        End Set
    End Property

    ''' <summary>
    ''' データフラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Entry() As String
        Get
            Return Me.myEntry
        End Get
        Set(ByVal Value As String)
            Me.myEntry = Value
        End Set
    End Property

    ''' <summary>
    ''' 登録フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return Me.myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            Me.myEditFlag = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.myIndex = ""
        Me.myName = ""
        ' CStr(False) gives "False", so a new entry reads IsEntry False and IsExist False while
        ' its flag is NotRegistered.
        Me.myEntry = CStr(False)
        Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered

    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CProgramPageName
        Dim retInfo As New CProgramPageName

        With retInfo
            .Index = Me.Index
            .Name = Me.Name
            .Entry = Me.Entry
            .EditFlag = Me.EditFlag
        End With

        Return retInfo

    End Function
    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CProgramPageName) As Boolean
        With objInfo
            ' Exit Function returns the Boolean default False; EditFlag is never compared, so two
            ' entries that differ only in edit state count as equal.
            If Not Me.Index.Equals(.Index) Then Exit Function
            If Not Me.Name.Equals(.Name) Then Exit Function
            ' Entry is compared as a converted Boolean rather than as raw text.
            If Not Me.IsEntry.Equals(.IsEntry) Then Exit Function
        End With

        Return True

    End Function
    ''' <summary>
    ''' デフォルト値を設定する。
    ''' </summary>
    ''' <param name="_DoInit">フラグ値を設定できます。</param>
    ''' <remarks></remarks>
    Public Sub SetDefault(ByVal _DoInit As Boolean)

        ' With _DoInit False the entry keeps its Index and EditFlag, so it holds its position and
        ' edit state while Name and Entry are emptied.
        If _DoInit Then
            Me.myIndex = ""
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered

        End If
        Me.myEntry = CStr(False)
        Me.myName = ""

    End Sub
    ''' <summary>
    ''' 存在データかどうかを返す。
    ''' </summary>
    ''' <returns>True=存在データかどうか</returns>
    ''' <remarks></remarks>
    Public Function IsEntryByFlag() As Boolean
        ' Both the flag and the data flag must agree: Appended with Entry "True" gives True, while
        ' Registered with Entry "False" or Deleted with Entry "True" gives False.
        Select Case Me.myEditFlag
            Case (CEnumDefine.EEditFlag.Modified), _
                 (CEnumDefine.EEditFlag.Appended), _
                 (CEnumDefine.EEditFlag.Registered)

                If Me.IsEntry Then Return True      'データフラグがTrue
            Case Else
        End Select

        Return False
    End Function
    ''' <summary>
    ''' データの更新、追加、削除の編集フラグがあるか判定する。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Registered is left out here but Deleted is counted, the reverse of IsEntryByFlag, so a
        ' deleted entry is edited yet not present.
        Select Case Me.myEditFlag
            Case (CEnumDefine.EEditFlag.Modified), _
                 (CEnumDefine.EEditFlag.Appended), _
                 (CEnumDefine.EEditFlag.Deleted)
                Return True
            Case Else
        End Select

        Return False

    End Function
    ''' <summary>
    ''' エラーフラグがあるかどうか判定
    ''' </summary>
    ''' <returns>true=エラーフラグあり</returns>
    ''' <remarks>エラーフラグがある場合は、DB内容の更新をOFFにする</remarks>
    Public Function IsError() As Boolean
        Select Case Me.myEditFlag
            Case (CEnumDefine.EEditFlag.OnError), _
                 (CEnumDefine.EEditFlag.OnErrorDuplicate)
                Return True
            Case Else
        End Select

        Return False
    End Function
    ''' <summary>
    ''' ExistFlag=Trueの判定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsExist() As Boolean
        ' Or evaluates both calls; an entry flagged OnError with Entry "False" still counts as
        ' existing.
        Return Me.IsEntryByFlag Or Me.IsError
    End Function

#End Region

#Region "非表示"

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEntry() As Boolean
        Get
            ' CBool parses the stored text, which the setter and constructor always write as
            ' Boolean text.
            Return CBool(Me.myEntry)
        End Get
        Set(ByVal Value As Boolean)
            Me.myEntry = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' データフラグ以外の情報をクリアする
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearData()
        ' Unlike SetDefault this leaves Entry, Index and EditFlag untouched.
        Me.Name = ""        'プログラムページ名称
    End Sub

#End Region

End Class
End Namespace
