' Describes one numbered content entry with four parts: its number, a set flag kept as text, the
' content text and an edit state. XML serialization writes the text flag, while code reads and
' writes it as a Boolean through IsEntry. The edit state drives IsEntryByFlag, IsEdited, IsError
' and IsExist, and the collection class checks these over all of its entries. Copy and Equals
' support snapshot-and-compare, and SetDefault and ClearData each reset part of an entry.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' コンテンツ情報を定義するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CContentSetting
        ''' <summary>
        ''' コンテンツ番号を表すプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myContentNo As String
        Public Property ContentNo() As String
            Get
                Return myContentNo
            End Get
            Set(ByVal Value As String)
                myContentNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 設定済みフラグを表すプロパティ<br/>
        ''' <c>True</c>：設定済み、<c>False</c>：未設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myEntry As String
        ''' <summary>
        ''' Stored as the text of a Boolean, as produced by CStr, so the XML carries it as a string.
        ''' Read it through IsEntry to get a Boolean.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' コンテンツ情報を表すプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myContent As String
        Public Property Content() As String
            Get
                Return myContent
            End Get
            Set(ByVal Value As String)
                myContent = Value
            End Set
        End Property

        ''' <summary>
        ''' 編集区分を表すプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Copy carries this edit state over, but Equals does not compare it, so two entries that
        ''' differ only here count as equal.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myContentNo = ""
            ' CStr(False) gives "False", so IsEntry can be read on a new instance without
            ' throwing.
            myEntry = CStr(False)
            myContent = ""
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CContentSetting
            Dim objInfo As New CContentSetting()
            With objInfo
                .ContentNo = ContentNo
                .Entry = Entry
                .Content = Content
                .EditFlag = EditFlag
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CContentSetting) As Boolean
            ' Compares ContentNo, Entry and Content in that order with ordinal comparison and
            ' returns at the first mismatch. objInfo must not be Nothing.
            With objInfo
                If Me.ContentNo.Equals(.ContentNo) = False Then
                    Return (False)
                End If

                If Me.Entry.Equals(.Entry) = False Then
                    Return (False)
                End If

                If Me.Content.Equals(.Content) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' 初期化処理<br/>
        ''' 各項目には初期値が設定されるが、<paramref name="_DoInit"/>にTrueが設定された場合、
        ''' コンテンツ情報（Number)も初期化対象とする
        ''' </summary>
        ''' <param name="_DoInit">コンテンツ情報（Number）を初期化する場合、True</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the number and the edit state are kept and only the set flag and
            ' the content are cleared. For example, an entry numbered "3" in state Modified keeps
            ' both, and gets Entry "False" and Content "".
            If _DoInit = True Then
                myContentNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            myEntry = CStr(False)
            myContent = ""
        End Sub

        ''' <summary>
        ''' 初期値であるかを評価
        ''' </summary>
        ''' <param name="strDefaultNo">初期値（キー）</param>
        ''' <returns>False：初期値でない、True：初期値である</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must be numeric before conversion, so a non-numeric value such as ""
            ' returns False instead of throwing. The values are compared as integers, so "03"
            ' matches "3". A numeric string outside the Integer range makes CInt throw
            ' OverflowException.
            If IsNumeric(myContentNo) = False Then
                Return (False)
            End If
            If IsNumeric(strDefaultNo) = False Then
                Return (False)
            End If
            If CInt(myContentNo) = CInt(strDefaultNo) Then
                Return (True)
            End If

            Return (False)
        End Function

        ''' <summary>
        ''' 編集区分<see cref="EditFlag"/>が設定済みの状態であることを示す場合に True を返す
        ''' </summary>
        ''' <returns>Trueの場合、設定済み</returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean

            ' Modified, Appended and Registered count as set. Deleted and every other state,
            ' including NotRegistered from the constructor, do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True

                Case CEnumDefine.EEditFlag.Deleted
                    Return False

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 変更を伴う状態であることを示す場合に True を返す
        ''' </summary>
        ''' <returns>Trueの場合、設定済み</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' True for the states that mean a pending change: Modified, Appended and Deleted.
            ' Registered gives False here, while IsEntryByFlag gives True for it.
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
        ''' 編集区分<see cref="EditFlag"/>がエラーの状態であることを示す場合に True を返す
        ''' </summary>
        ''' <returns>Trueの場合、設定済み</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 設定済みであることを示す場合に True を返す
        ''' </summary>
        ''' <returns>Trueの場合、設定済み</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. An entry in state Deleted gives False here but True from
            ' IsEdited, and an entry in OnError gives True here although IsEntryByFlag is False.
            Return Me.IsEntryByFlag() Or Me.IsError()
        End Function

        ''' <summary>
        ''' Xmlシリアル制御<br/>
        ''' エントリーフラグをシリアル制御するためのプロパティ
        ''' </summary>
        ''' <value>True / False</value>
        ''' <returns>True / False</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool turns "True" or "False" into the Boolean and also accepts numeric text,
                ' where "0" is False. Other text, such as "", throws InvalidCastException.
                Return (CBool(myEntry))
            End Get
            Set(ByVal Value As Boolean)
                myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' データクリア処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Clears only the content text. Unlike SetDefault, it leaves the set flag, the number
            ' and the edit state as they are.
            Content = ""
        End Sub
    End Class
End Namespace
