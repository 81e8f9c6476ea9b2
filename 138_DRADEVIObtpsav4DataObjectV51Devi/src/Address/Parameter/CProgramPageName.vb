' Represents one program name entry with an index, the name text, an entry flag and an edit state,
' and answers the state questions the sequence logic asks. The entry flag is stored as the string
' form of a Boolean, and IsEntry converts it to and from Boolean. IsEntryByFlag, IsEdited and
' IsError read EditFlag, and IsEntryByFlag also reads IsEntry. IsExist combines IsEntryByFlag and
' IsError. SetDefault clears the name data, and on request also the index and edit state.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine

Namespace Address.Parameter
    ''' <summary>
    ''' 共通処理[プログラム名] クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV51.Device.Address.Parameter")> _
    Public Class CProgramPageName

        ''' <summary>
        ''' ProgramKeyPerPage
        ''' </summary>
        Private myIndex As String
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラム名
        ''' </summary>
        Private myName As String
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラム名有
        ''' </summary>
        Private myEntry As String
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' EditFlag
        ''' </summary>
        Private myEditFlag As EEditFlag
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()

            myIndex = ""
            myName = ""
            ' CStr(False) gives "False", the text that IsEntry reads back with CBool.
            myEntry = CStr(False)
            myEditFlag = EEditFlag.NotRegistered

        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CProgramPageName
            Dim obj As New CProgramPageName
            With obj
                .Index = Index
                .Name = Name
                .Entry = Entry
                ' Copy takes every field, including EditFlag, even though Equals does not compare
                ' it.
                .EditFlag = EditFlag

            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageName) As Boolean
            ' Index, Name and the Boolean form of Entry are compared, but EditFlag is not, so two
            ' entries that differ only in edit state count as equal. objInfo must not be Nothing.
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Name.Equals(.Name) Then
                    Return False
                End If
                ' The comparison goes through IsEntry, so Entry text that CBool cannot convert
                ' throws here.
                If Not IsEntry.Equals(.IsEntry) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="_DoInit">TrueならEditFlag,Indexも初期化する</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the index and edit state are kept, so a cleared entry keeps its
            ' slot and its Registered or Modified state.
            If _DoInit Then
                myIndex = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            myEntry = CStr(False)
            myName = ""

        End Sub

        ''' <summary>
        ''' シーケンスで使用するEntry判定
        ''' </summary>
        ''' <returns>存在する場合True</returns>
        ''' <remarks>
        ''' EditFlagがRegistered及びModified及びAppendedで且つIsEntryがTrueならTrueを返す
        ''' </remarks>
        Public Function IsEntryByFlag() As Boolean
            ' Example: EditFlag Modified with Entry "True" returns True. The same entry with
            ' EditFlag Deleted, NotRegistered or an error state returns False.
            Select Case myEditFlag
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Appended
                    '登録済みor修正・追加されているデータ
                    If IsEntry = True Then
                        '存在する場合TRUE
                        Return True
                    Else
                        Return False
                    End If
                Case EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 内容変更判定
        ''' </summary>
        ''' <returns>変更が有ればTrue</returns>
        ''' <remarks>変更、追加、削除の場合Trueを返す</remarks>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    '変更されているデータ
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーフラグ判定
        ''' </summary>
        ''' <returns>エラーならTrue</returns>
        ''' <remarks>
        ''' 他のユーザーで削除された場合、エラーを返す
        ''' </remarks>
        Public Function IsError() As Boolean
            ' Only the two error states count, so an entry that is just Deleted is not an error.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在するかどうか
        ''' </summary>
        ''' <returns>存在するならTrue</returns>
        ''' <remarks>
        ''' エントリーデータか、エラーの場合True
        ''' </remarks>
        Public Function IsExist() As Boolean
            ' An entry exists when it is a live entry or carries an error, so an errored entry
            ' whose Entry is "False" still exists.
            Dim ret As Boolean = (IsEntryByFlag() Or IsError())
            Return ret
        End Function

        ''' <summary>
        ''' Entry
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEntry() As Boolean
            Get
                ' IsEntry is skipped by XmlSerializer, and only the Entry text is written. CBool
                ' reads the text CStr produces, such as "True" or "False"; text it cannot convert,
                ' such as an empty string, throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Clears only Name. Unlike SetDefault, it leaves the index, entry flag and edit state as
        ''' they are.
        ''' </summary>
        Public Sub ClearData()
            Name = ""
        End Sub

    End Class
End Namespace
