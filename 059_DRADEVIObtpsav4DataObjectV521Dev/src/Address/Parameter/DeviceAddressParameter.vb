' Holds device-address settings as XML-serializable data objects: paper and resolution capability
' flags, print settings, position adjustment, punch, repeat, reference-licence and resolution
' options, plus the mapping of scanner-program page names. Each class keeps private fields behind
' properties that XmlSerializer reads and writes, and most offer the same trio of Copy, a typed
' Equals overload and, in some, SetDefault. Copy recurses into nested objects' own Copy methods,
' so a copied tree shares no mutable child objects with the source. The capability classes store
' Boolean flags as text so the XML carries strings, and expose Boolean views marked XmlIgnore.
' Page-name entries carry an edit flag that drives their state queries, and the typed list
' aggregates those queries over its items.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace Address.Parameter
    ''' <summary>印刷設定</summary>
    <XmlType(TypeName:="PaperCapability")> _
    Public Class CPaperCapability
        ' 原稿幅 1は"true"
        Private myFaxOriginalWidth1 As String = True
        ' 原稿幅 2は"false"
        Private myFaxOriginalWidth2 As String = False
        ' 原稿幅 3は"false"
        Private myFaxOriginalWidth3 As String = False

        ''' <summary>
        ''' Serialized text form of the first width flag. The field starts as the Boolean True
        ''' converted to the string "True". The setter stores any text unchecked, so values read
        ''' from XML such as "true" are kept exactly as written.
        ''' </summary>
        Public Property FaxOriginalWidth1() As String
            Set(ByVal value As String)
                myFaxOriginalWidth1 = value
            End Set
            Get
                Return myFaxOriginalWidth1
            End Get
        End Property
        Public Property FaxOriginalWidth2() As String
            Set(ByVal value As String)
                myFaxOriginalWidth2 = value
            End Set
            Get
                Return myFaxOriginalWidth2
            End Get
        End Property
        Public Property FaxOriginalWidth3() As String
            Set(ByVal value As String)
                myFaxOriginalWidth3 = value
            End Set
            Get
                Return myFaxOriginalWidth3
            End Get
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <param name="">なし</param>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CPaperCapability
            '----- コピーインスタンス作成
            Dim [cObj] As New CPaperCapability
            ' Only string fields are copied here, and .NET strings are immutable, so sharing them
            ' between source and copy cannot let one change the other.
            With [cObj]
                .FaxOriginalWidth1 = FaxOriginalWidth1
                .FaxOriginalWidth2 = FaxOriginalWidth2
                .FaxOriginalWidth3 = FaxOriginalWidth3
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            ' objInfo must not be Nothing, because its properties are read without a check.
            ' ToUpper makes the match case-insensitive: "true" read from XML equals the
            ' initializer's "True", because both become "TRUE".
            Dim cInfo As CPaperCapability = objInfo

            '----- スケールの幅チェック
            If FaxOriginalWidth1.ToUpper.Equals(cInfo.FaxOriginalWidth1.ToUpper) = False Then Return False
            If FaxOriginalWidth2.ToUpper.Equals(cInfo.FaxOriginalWidth2.ToUpper) = False Then Return False
            If FaxOriginalWidth3.ToUpper.Equals(cInfo.FaxOriginalWidth3.ToUpper) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            ' Reached only when all three flags match ignoring case.
            Return True
        End Function

        ''' <summary>デフォルト設定</summary>
        Public Sub SetDefault()
            '----- 初期値設定
            myFaxOriginalWidth1 = True
            ' Assigning Booleans to these String fields stores "True" or "False", the same text as
            ' the field initializers, so a reset instance compares equal to a freshly constructed
            ' one.
            myFaxOriginalWidth2 = False
            myFaxOriginalWidth3 = False
        End Sub

        ''' <summary>原稿幅 1</summary>
        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Set(ByVal value As Boolean)
                ' Stores the Boolean as "True" or "False" in the field shared with
                ' FaxOriginalWidth1. XmlIgnore keeps the serializer from writing this flag a
                ' second time under another element.
                myFaxOriginalWidth1 = value
            End Set
            Get
                ' Converts the stored text back to Boolean by VB conversion rules, so "true" and
                ' "FALSE" both read. Text that cannot be read as a Boolean, such as an empty
                ' string, raises InvalidCastException.
                Return myFaxOriginalWidth1
            End Get
        End Property

        ''' <summary>原稿幅 2</summary>
        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Set(ByVal value As Boolean)
                ' Same text-backed pattern as IsFaxOriginalWidth1, sharing the field behind
                ' FaxOriginalWidth2.
                myFaxOriginalWidth2 = value
            End Set
            Get
                Return myFaxOriginalWidth2
            End Get
        End Property

        ''' <summary>原稿幅 3</summary>
        <XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Set(ByVal value As Boolean)
                ' Same text-backed pattern, sharing the field behind FaxOriginalWidth3.
                myFaxOriginalWidth3 = value
            End Set
            Get
                Return myFaxOriginalWidth3
            End Get
        End Property
    End Class

    ''' <summary>位置補正</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="PositionAdjust")> _
    Public Class CPositionAdjust
        ''' <summary>横</summary>
        Private myHorizontal As New CHorizontal
        ''' <summary>縦</summary>
        Private myVertical As New CVertical

#Region "プロパティ"
        ''' <summary>
        ''' The setter replaces the child reference and accepts Nothing. A Nothing child would make
        ''' Copy, Equals and SetDefault fail, because each of them dereferences it.
        ''' </summary>
        Public Property Horizontal() As CHorizontal
            Set(ByVal value As CHorizontal)
                myHorizontal = value
            End Set
            Get
                Return myHorizontal
            End Get
        End Property
        Public Property Vertical() As CVertical
            Set(ByVal value As CVertical)
                myVertical = value
            End Set
            Get
                Return myVertical
            End Get
        End Property
#End Region

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <param name="">なし</param>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CPositionAdjust
            '----- コピーインスタンス作成
            Dim [cObj] As New CPositionAdjust
            ' Each child is copied through its own Copy, so changes made to the copy's Horizontal
            ' or Vertical do not reach this instance.
            With [cObj]
                .Horizontal = Horizontal.Copy
                .Vertical = Vertical.Copy
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPositionAdjust) As Boolean
            ' objInfo must not be Nothing. Each child's Equals decides its part, with Horizontal
            ' compared first.
            Dim cInfo As CPositionAdjust = objInfo

            '----- 横の等号比較
            If Horizontal.Equals(cInfo.Horizontal) = False Then Return False
            '----- 縦の等号比較
            If Vertical.Equals(cInfo.Vertical) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function

        ''' <summary>デフォルト設定</summary>
        Public Sub SetDefault()
            ' Resets the existing child objects in place instead of creating new ones, so any
            ' reference a caller already holds to Horizontal or Vertical sees the reset values.
            myHorizontal.SetDefault()
            myVertical.SetDefault()
        End Sub
    End Class

    ''' <summary>印刷設定</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="PrintCommon")> _
    Public Class CPrintCommon
        ''' <summary>
        ''' All string settings in this class start empty and the children start as new objects.
        ''' There is no SetDefault here, so values stay as constructed, deserialized or set.
        ''' </summary>
        Private myCopies As String = ""
        Private myPaperSource As String = ""
        Private myOutputTrayInfo As New COutputTrayInfo
        Private myDuplexMode As String = ""
        Private mySort As New CSort

#Region "プロパティ"
        Public Property Copies() As String
            Set(ByVal value As String)
                myCopies = value
            End Set
            Get
                Return myCopies
            End Get
        End Property
        Public Property PaperSource() As String
            Set(ByVal value As String)
                myPaperSource = value
            End Set
            Get
                Return myPaperSource
            End Get
        End Property
        ''' <summary>
        ''' Nested object. Copy and Equals call into it, so it must not be set to Nothing.
        ''' </summary>
        Public Property OutputTrayInfo() As COutputTrayInfo
            Set(ByVal value As COutputTrayInfo)
                myOutputTrayInfo = value
            End Set
            Get
                Return myOutputTrayInfo
            End Get
        End Property
        Public Property DuplexMode() As String
            Set(ByVal value As String)
                myDuplexMode = value
            End Set
            Get
                Return myDuplexMode
            End Get
        End Property
        Public Property Sort() As CSort
            Set(ByVal value As CSort)
                mySort = value
            End Set
            Get
                Return mySort
            End Get
        End Property
#End Region

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <param name="">なし</param>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CPrintCommon
            '----- コピーインスタンス作成
            Dim [cObj] As New CPrintCommon
            ' Strings are assigned directly, while OutputTrayInfo and Sort are deep-copied through
            ' their own Copy methods.
            With [cObj]
                .Copies = Copies
                .PaperSource = PaperSource
                .OutputTrayInfo = OutputTrayInfo.Copy
                .DuplexMode = DuplexMode
                .Sort = Sort.Copy
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCommon) As Boolean
            ' Unlike the capability classes, these are String.Equals comparisons, which are
            ' case-sensitive and ordinal, so "Duplex" and "duplex" differ. objInfo must not be
            ' Nothing.
            Dim cInfo As CPrintCommon = objInfo

            '----- 部数の等号比較
            If Copies.Equals(cInfo.Copies) = False Then Return False
            '----- 原稿サイズの優先/固定の等号比較
            If PaperSource.Equals(cInfo.PaperSource) = False Then Return False
            '----- 出力トレイの設定の等号比較
            If OutputTrayInfo.Equals(cInfo.OutputTrayInfo) = False Then Return False
            '----- 両面印刷方法の等号比較
            If DuplexMode.Equals(cInfo.DuplexMode) = False Then Return False
            '----- 部単位で出力の等号比較
            If Sort.Equals(cInfo.Sort) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            ' True only after every string and both nested objects have matched.
            Return True
        End Function
    End Class

    ''' <summary>印刷設定</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="PrintConfiguration")> _
    Public Class CPrintConfiguration
        ''' <summary>
        ''' Composes the common print settings, finishing and text-print settings. Each one starts
        ''' as a new object so that Copy and Equals can dereference it.
        ''' </summary>
        Private myPrintCommon As New CPrintCommon
        Private myFinishing As New CFinishing
        Private myTextPrintInfo As New CTextPrintInfo

#Region "プロパティ"
        Public Property PrintCommon() As CPrintCommon
            Set(ByVal value As CPrintCommon)
                myPrintCommon = value
            End Set
            Get
                Return myPrintCommon
            End Get
        End Property
        Public Property Finishing() As CFinishing
            Set(ByVal value As CFinishing)
                myFinishing = value
            End Set
            Get
                Return myFinishing
            End Get
        End Property
        Public Property TextPrintInfo() As CTextPrintInfo
            Set(ByVal value As CTextPrintInfo)
                myTextPrintInfo = value
            End Set
            Get
                Return myTextPrintInfo
            End Get
        End Property
#End Region

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <param name="">なし</param>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CPrintConfiguration
            '----- コピーインスタンス作成
            Dim [cObj] As New CPrintConfiguration
            With [cObj]
                ' All three parts are deep-copied through their own Copy methods.
                .PrintCommon = PrintCommon.Copy
                .Finishing = Finishing.Copy
                .TextPrintInfo = TextPrintInfo.Copy
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintConfiguration) As Boolean
            ' Compares the parts in the order PrintCommon, Finishing, TextPrintInfo, and stops at
            ' the first part that differs.
            Dim cInfo As CPrintConfiguration = objInfo

            '----- 共通設定の等号比較
            If PrintCommon.Equals(cInfo.PrintCommon) = False Then Return False
            '----- 仕上げの等号比較
            If Finishing.Equals(cInfo.Finishing) = False Then Return False
            ' Text印刷設定の等号比較
            If TextPrintInfo.Equals(cInfo.TextPrintInfo) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function

        ''' <summary>デフォルト設定</summary>
        Public Sub SetDefault()
            ' Only TextPrintInfo is reset. PrintCommon and Finishing keep whatever values they
            ' already hold.
            myTextPrintInfo.SetDefault()
        End Sub
    End Class

    ''' <summary>スキャナプログラムのページ名称との対応付を行います。</summary>
    <XmlType(Namespace:="DataObjectV521.Device.Address.Parameter")> _
    Public Class CProgramPageName
        ''' <summary>
        ''' Index and Name start empty. Entry starts as the text "False", from Boolean-to-String
        ''' conversion. EditFlag starts as NotRegistered, so a new entry reports no entry, no edit
        ''' and no error.
        ''' </summary>
        Private myIndex As String = ""
        Private myName As String = ""
        Private myEntry As String = False
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ''' <summary>
        ''' 番号
        ''' </summary>
        Public Property Index() As String
            Set(ByVal value As String)
                myIndex = value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        ''' <summary>
        ''' スキャナプログラムのページ名称
        ''' </summary>
        Public Property Name() As String
            Set(ByVal value As String)
                myName = value
            End Set
            Get
                Return myName
            End Get
        End Property

        ''' <summary>
        ''' スキャナプログラムのページ名称が空のページの有無
        ''' </summary>
        Public Property Entry() As String
            Set(ByVal value As String)
                ' Text form of the entry flag. IsEntry reads and writes the same field as a
                ' Boolean.
                myEntry = value
            End Set
            Get
                Return myEntry
            End Get
        End Property

        ''' <summary>編集フラグ</summary>
        Public Property EditFlag() As EEditFlag
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CProgramPageName
            '----- コピーインスタンス作成
            Dim [cObj] As New CProgramPageName
            ' Copy includes EditFlag, although Equals below does not compare it.
            With [cObj]
                .Index = Index
                .Name = Name
                .Entry = Entry
                .EditFlag = EditFlag
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        ''' <param name="objInfo">比較元</param>
        ''' <returns>[true]イコール　[false]イコールでない</returns>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageName) As Boolean
            Dim cInfo As CProgramPageName = objInfo

            ' Index and Name are compared case-sensitively, and EditFlag is not compared at all.
            ' For example, two entries that differ only in being Registered and Modified are
            ' equal.
            If Me.Index.Equals(cInfo.Index) = False Then Return False
            If Me.Name.Equals(cInfo.Name) = False Then Return False
            ' The entry flag is compared as Boolean through IsEntry, so "true" and "True" match.
            ' Text that cannot be converted raises InvalidCastException on either side.
            If Me.IsEntry.Equals(cInfo.IsEntry) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function

        ''' <summary>デフォルト設定</summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True, the Index and the edit state are cleared as well. With False,
            ' they are kept and only the content is reset.
            If (_DoInit = True) Then
                myIndex = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            ' Entry and Name are reset in both modes.
            myEntry = False
            myName = ""
        End Sub

        ''' <summary>エントリー判定(Flag考慮)</summary>
        ''' <returns>[true]あり　[false]なし</returns>
        Public Function IsEntryByFlag() As Boolean
            ' Counts an entry only in the Modified, Registered and Appended states. NotRegistered,
            ' Deleted, the error states and any other flag give False whatever Entry holds.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Registered, EEditFlag.Appended
                    ' For example, EditFlag Registered with Entry "True" gives True, and
                    ' Registered with Entry "False" gives False.
                    If Me.IsEntry = True Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>編集状態判定</summary>
        ''' <returns>[true]編集あり　[false]編集なし</returns>
        Public Function IsEdited() As Boolean
            ' Registered is not treated as an edit, while Deleted is. A Deleted entry is therefore
            ' edited but never counted by IsEntryByFlag.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    ' 編集が有らば、[true]
                    Return True
                Case Else
                    ' 編集が無し
                    Return False
            End Select
        End Function

        ''' <summary>エラー判定</summary>
        ''' <returns>[true]エラー  [false]正常（エラーでない）</returns>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>存在判定(Error該当を含む)</summary>
        ''' <returns>[true]あり　[false]なし</returns>
        Public Function IsExist() As Boolean
            ' Or is not short-circuiting, so both checks run. Neither has side effects. For
            ' example, OnError gives True even when Entry is False, and Deleted with Entry "True"
            ' gives False.
            Return (Me.IsEntryByFlag() Or Me.IsError())
        End Function

        ''' <summary>
        ''' プログラムキーのページ名称のエントリー
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Set(ByVal value As Boolean)
                ' Stores the Boolean as "True" or "False" in the field shared with Entry.
                ' XmlIgnore leaves only the text form in the XML.
                myEntry = value
            End Set
            Get
                Return myEntry
            End Get
        End Property

        Public Sub ClearData()
            ' Clears only Name. Entry, Index and EditFlag stay as they are, unlike
            ' SetDefault(False), which also resets Entry.
            Me.Name = ""
        End Sub
    End Class

    ''' <summary>スキャナプログラムのページ名称との対応付情報を管理するクラス</summary>
    <XmlType(Namespace:="DataObjectV521.Device.Address.Parameter")> _
    Public Class CProgramPageNameInf
        ''' <summary>
        ''' The key flag starts empty and the list starts empty but not Nothing, so Copy and Equals
        ''' can call into it.
        ''' </summary>
        Private myProgramKeyPerPage As String = ""
        Private myProgramPageNameList As New CProgramPageNameList

        ''' <summary>
        ''' スキャナプログラムのページ名称を対応付するかを示す識別子
        ''' </summary>
        Public Property ProgramKeyPerPage() As String
            Set(ByVal value As String)
                myProgramKeyPerPage = value
            End Set
            Get
                Return myProgramKeyPerPage
            End Get
        End Property

        ''' <summary>スキャナプログラムのページ名称との対応付情報リスト</summary>
        Public Property ProgramPageNameList() As CProgramPageNameList
            Set(ByVal value As CProgramPageNameList)
                myProgramPageNameList = value
            End Set
            Get
                Return myProgramPageNameList
            End Get
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '----- クラス機能 ---------------------------------------------------
        ''' <summary>クラスのコピーを作成します。</summary>
        ''' <returns>クラス</returns>
        Public Function Copy() As CProgramPageNameInf
            Dim [cObj] As New CProgramPageNameInf
            With [cObj]
                ' クラスのコピーを作成
                .ProgramKeyPerPage = Me.ProgramKeyPerPage
                ' The list copy copies each element as well, so the two objects share no
                ' CProgramPageName instances.
                .ProgramPageNameList = Me.ProgramPageNameList.Copy
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        ''' <param name="objInfo">比較元</param>
        ''' <returns>[true]イコール　[false]イコールでない</returns>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageNameInf) As Boolean
            Dim cInfo As CProgramPageNameInf = objInfo

            ' The key is compared case-sensitively. The list's Equals returns False for a Nothing
            ' argument, but this object's own list must not be Nothing.
            If Me.ProgramKeyPerPage.Equals(cInfo.ProgramKeyPerPage) = False Then Return False
            If Me.ProgramPageNameList.Equals(cInfo.ProgramPageNameList) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function
    End Class

    ''' <summary>スキャナプログラムのページ名称の対応付情報リスト</summary>
    <XmlType(Namespace:="DataObjectV521.Device.Address.Parameter")> _
    Public Class CProgramPageNameList : Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>スキャナプログラムのページ名称の対応付設定</summary>
        Default Public Property Item(ByVal index As Integer) As CProgramPageName
            Get
                ' Reads through CollectionBase's inner list. An index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CProgramPageName)
            End Get
            Set(ByVal value As CProgramPageName)
                List.Item(index) = CType(value, CProgramPageName)
            End Set
        End Property

        ''' <summary>要素を追加</summary>
        Public Function Add(ByVal value As CProgramPageName) As Integer
            ' Returns the zero-based position at which the element was appended.
            Return (List.Add(CType(value, CProgramPageName)))
        End Function

        ''' <summary>指定された要素のインデックスを返す</summary>
        Public Function IndexOf(ByVal value As CProgramPageName) As Integer
            ' The inner list matches elements with Object.Equals. CProgramPageName only overloads
            ' Equals and does not override it, so only the same instance is found, and a Copy of
            ' it gives -1.
            Return (List.IndexOf(CType(value, CProgramPageName)))
        End Function

        ''' <summary>指定位置の要素を挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramPageName)
            ' Shifts the element at index and the ones after it up by one. Index may equal Count,
            ' which appends the element.
            List.Insert(index, CType(value, CProgramPageName))
        End Sub

        ''' <summary>要素を削除</summary>
        Public Sub Remove(ByVal value As CProgramPageName)
            ' Matching is by reference, as in IndexOf. CollectionBase raises ArgumentException
            ' when the element is not in the list.
            List.Remove(CType(value, CProgramPageName))
        End Sub

        ''' <summary>要素があるかどうか</summary>
        Public Function Contains(ByVal value As CProgramPageName) As Boolean
            ' True only for the same instance, not for an equal copy.
            Return (List.Contains(CType(value, CProgramPageName)))
        End Function

        ''' <summary>クラスのコピーを作成</summary>
        Public Function Copy() As CProgramPageNameList
            Dim [cObj] As New CProgramPageNameList
            Dim ii As Integer
            ' Copies each element in order through its own Copy. An empty list yields a new empty
            ' list.
            For ii = 0 To Me.Count - 1
                [cObj].Add(Item(ii).Copy)
            Next
            Return [cObj]
        End Function

        ''' <summary>クラス比較</summary>
        ''' <param name="objInfo">比較元</param>
        ''' <returns>[true]イコール   [false]イコールでない</returns>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageNameList) As Boolean
            Dim ii As Integer
            ' A Nothing argument counts as unequal instead of raising an exception.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different lengths differ without comparing any elements.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' The comparison is by position, so order matters. For example, [A, B] and [B, A] are
            ' unequal. Two empty lists are equal.
            For ii = 0 To Me.Count - 1
                ' Uses the argument's element's typed Equals, so EditFlag differences between
                ' paired elements are ignored.
                If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>リスト内にて、一つでもエラーが有れば戻す</summary>
        ''' <returns>[true]エラー有  [false]エラー無し</returns>
        Public Function IsError() As Boolean
            Dim ii As Integer
            ' Returns True at the first element in an error state. An empty list gives False.
            For ii = 0 To Me.Count - 1
                If Me.Item(ii).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>リスト内にて、一つでもEdit（編集状態）が有れば戻す</summary>
        ''' <returns>[true]Edit有  [false]編集無し</returns>
        Public Function IsEdited() As Boolean
            Dim ii As Integer
            ' Returns True at the first Modified, Appended or Deleted element. An empty list gives
            ' False.
            For ii = 0 To Me.Count - 1
                If Me.Item(ii).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

    ''' <summary>パンチ</summary>
    <XmlType(TypeName:="Punch")> _
    Public Class CPunch
        ''' <summary>パンチ</summary>
        Private myEnable As String = ""
        ''' <summary>穴数</summary>
        Private myHole As String = ""
        ''' <summary>綴じ方向</summary>
        Private myDirection As String = ""

#Region "プロパティ"
        ''' <summary>
        ''' All three punch settings are free text that starts empty. The setters do not check their
        ''' values, and the class has no SetDefault.
        ''' </summary>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        Public Property Hole() As String
            Set(ByVal value As String)
                myHole = value
            End Set
            Get
                Return myHole
            End Get
        End Property
        Public Property Direction() As String
            Set(ByVal value As String)
                myDirection = value
            End Set
            Get
                Return myDirection
            End Get
        End Property
#End Region

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <param name="">なし</param>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CPunch
            '----- コピーインスタンス作成
            Dim [cObj] As New CPunch
            ' Every field is a string, so direct assignment yields an independent copy.
            With [cObj]
                .Enable = Enable
                .Hole = Hole
                .Direction = Direction
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPunch) As Boolean
            ' The settings are compared case-sensitively in the order Enable, Hole, Direction.
            ' objInfo must not be Nothing.
            Dim cInfo As CPunch = objInfo

            '----- パンチの等号比較
            If Enable.Equals(cInfo.Enable) = False Then Return False
            '----- 穴数の等号比較
            If Hole.Equals(cInfo.Hole) = False Then Return False
            '----- 綴じ方向の等号比較
            If Direction.Equals(cInfo.Direction) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function
    End Class

    ''' <summary>レファレンス電子透かし</summary>
    <XmlType(TypeName:="ReferLicence")> _
    Public Class CReferLicence
        ' レファレンス電子透かし
        Private myUseReferLicence As String = ComUseReferLicenceLevel
        ''' <summary>
        ''' The initializers use constants declared below. Constants are compile-time values, so
        ''' declaration order does not matter: a new instance holds "Level", "1" and "0".
        ''' </summary>
        Private myReferGroupNo As String = ComReferGroupNoDef
        Private myReferPossibleLevel As String = ComReferPossibleLevelDef

        ''' <summary>レベル設定</summary>
        Public Const ComUseReferLicenceLevel As String = "Level"
        ''' <summary>グループ設定</summary>
        Public Const ComUseReferLicenceGroup As String = "Group"
        ''' <summary>グループ番号(デフォルト)</summary>
        Public Const ComReferGroupNoDef As String = "1"
        ''' <summary>レベル(デフォルト)</summary>
        Public Const ComReferPossibleLevelDef As String = "0"

        ''' <summary>レファレンス電子透かし</summary>
        Public Property UseReferLicence() As String
            Set(ByVal value As String)
                ' The setter does not check its input against ComUseReferLicenceLevel or
                ' ComUseReferLicenceGroup, so any text is stored as given.
                myUseReferLicence = value
            End Set
            Get
                Return myUseReferLicence
            End Get
        End Property
        ''' <summary>グループ番号</summary>
        Public Property ReferGroupNo() As String
            Set(ByVal value As String)
                myReferGroupNo = value
            End Set
            Get
                Return myReferGroupNo
            End Get
        End Property
        ''' <summary>レベル</summary>
        Public Property ReferPossibleLevel() As String
            Set(ByVal value As String)
                myReferPossibleLevel = value
            End Set
            Get
                Return myReferPossibleLevel
            End Get
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <param name="">なし</param>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CReferLicence
            '----- コピーインスタンス作成
            Dim [cObj] As New CReferLicence
            With [cObj]
                .UseReferLicence = UseReferLicence
                .ReferGroupNo = ReferGroupNo
                .ReferPossibleLevel = ReferPossibleLevel
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CReferLicence) As Boolean
            ' The three strings are compared case-sensitively. objInfo must not be Nothing.
            Dim cInfo As CReferLicence = objInfo

            '----- レファレンス電子透かし等号比較
            If UseReferLicence.Equals(cInfo.UseReferLicence) = False Then Return False
            '----- グループ番号等号比較
            If ReferGroupNo.Equals(cInfo.ReferGroupNo) = False Then Return False
            '----- レベル等号比較
            If ReferPossibleLevel.Equals(cInfo.ReferPossibleLevel) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function

        ''' <summary>デフォルト設定</summary>
        Public Sub SetDefault()
            '----- 初期値設定
            myUseReferLicence = ComUseReferLicenceLevel
            ' Restores the same constants the field initializers use, so a reset instance equals a
            ' freshly constructed one.
            myReferGroupNo = ComReferGroupNoDef
            myReferPossibleLevel = ComReferPossibleLevelDef
        End Sub
    End Class

    ''' <summary>繰り返し設定</summary>
    <XmlType(Namespace:="DataObjectV521.Device.Address.Parameter")> _
    Public Class CRepeat
        ''' <summary>繰り返し設定</summary>
        Private myEnable As String = ""
        ''' <summary>全紙サイズ以外への自動繰返し</summary>
        Private myFullPaperSize As String = ""
        ''' <summary>固定繰返し</summary>
        Private myFixedRepeat As String = ""
        ''' <summary>幅(mm)</summary>
        Private myWidth As String = ""
        ''' <summary>間隔(mm)</summary>
        Private mySpace As String = ""

        ''' <summary>繰り返し設定</summary>
        Public Property Enable() As String
            Set(ByVal value As String)
                ' All five repeat settings are free text that starts empty, including the width
                ' and spacing. The setters do not parse them as numbers.
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>全紙サイズ以外への自動繰返し</summary>
        Public Property FullPaperSize() As String
            Set(ByVal value As String)
                myFullPaperSize = value
            End Set
            Get
                Return myFullPaperSize
            End Get
        End Property

        ''' <summary>固定繰返し</summary>
        Public Property FixedRepeat() As String
            Set(ByVal value As String)
                myFixedRepeat = value
            End Set
            Get
                Return myFixedRepeat
            End Get
        End Property

        ''' <summary>幅(mm)</summary>
        Public Property Width() As String
            Set(ByVal value As String)
                myWidth = value
            End Set
            Get
                Return myWidth
            End Get
        End Property

        ''' <summary>間隔(mm)</summary>
        Public Property Space() As String
            Set(ByVal value As String)
                mySpace = value
            End Set
            Get
                Return mySpace
            End Get
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CRepeat
            '----- コピーインスタンス作成
            Dim [cObj] As New CRepeat
            ' Plain string copies. The class has no nested objects.
            With [cObj]
                .Enable = Enable
                .FullPaperSize = FullPaperSize
                .FixedRepeat = FixedRepeat
                .Width = Width
                .Space = Space
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CRepeat) As Boolean
            ' Compares the five strings case-sensitively in declaration order and returns False at
            ' the first one that differs. objInfo must not be Nothing.
            Dim cInfo As CRepeat = objInfo

            '----- 繰り返し設定
            If Enable.Equals(cInfo.Enable) = False Then Return False
            '----- 全紙サイズ以外への自動繰返し
            If FullPaperSize.Equals(cInfo.FullPaperSize) = False Then Return False
            '----- 固定繰返し
            If FixedRepeat.Equals(cInfo.FixedRepeat) = False Then Return False
            '----- 幅(mm)
            If Width.Equals(cInfo.Width) = False Then Return False
            '----- 間隔(mm)
            If Space.Equals(cInfo.Space) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function
    End Class

    ''' <summary>解像度</summary>
    <XmlType(TypeName:="Resolution")> _
    Public Class CResolution
        ''' <summary>解像度情報</summary>
        Private myDpi As New CDpi
        ''' <summary>解像度</summary>
        Private myType As String = ScanType_Dpi_200_100

        ''' <summary>自動</summary>
        Public Const FaxType_Normal As String = "Normal"
        ''' <summary>ファイン</summary>
        Public Const FaxType_Fine As String = "Fine"
        ''' <summary>スーパーファイン</summary>
        Public Const FaxType_SemiSuperFine As String = "SemiSuperFine"
        ''' <summary>ウルトラファイン</summary>
        Public Const FaxType_SuperFine As String = "SuperFine"
        ''' <summary>ハイパーファイン</summary>
        Public Const FaxType_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>スキャン解像度:Dpi200x100</summary>
        Public Const ScanType_Dpi_200_100 As String = "Dpi200x100"
        ''' <summary>スキャン解像度:Dpi200x200</summary>
        Public Const ScanType_Dpi_200_200 As String = "Dpi200x200"
        ''' <summary>スキャン解像度:Dpi300x300</summary>
        Public Const ScanType_Dpi_300_300 As String = "Dpi300x300"
        ''' <summary>スキャン解像度:Dpi400x400</summary>
        Public Const ScanType_Dpi_400_400 As String = "Dpi400x400"
        ''' <summary>スキャン解像度:Dpi600x600</summary>
        Public Const ScanType_Dpi_600_600 As String = "Dpi600x600"
        ''' <summary>スキャン解像度:Other</summary>
        Public Const ScanType_Other As String = "Other"

        ''' <summary>解像度情報</summary>
        Public Property Dpi() As CDpi
            Set(ByVal value As CDpi)
                ' Nested object, copied and compared through its own methods. Setting it to
                ' Nothing would make Copy, Equals and SetDefault fail.
                myDpi = value
            End Set
            Get
                Return myDpi
            End Get
        End Property
        ''' <summary>解像度</summary>
        Public Property Type() As String
            Set(ByVal value As String)
                ' Free text. The class constants list scan and fax values, but the setter stores
                ' any string unchecked.
                myType = value
            End Set
            Get
                Return myType
            End Get
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <param name="">なし</param>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CResolution
            '----- コピーインスタンス作成
            Dim [cObj] As New CResolution
            With [cObj]
                ' Dpi is deep-copied, and Type is a shared immutable string.
                .Dpi = Dpi.Copy
                .Type = Type
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CResolution) As Boolean
            ' Dpi is compared through its own Equals, then Type case-sensitively. objInfo must not
            ' be Nothing.
            Dim cInfo As CResolution = objInfo

            '----- Dpi設定の等号比較
            If Dpi.Equals(cInfo.Dpi) = False Then Return False
            '----- Dpiタイプ設定の等号比較
            If Type.Equals(cInfo.Type) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function

        ''' <summary>デフォルト設定</summary>
        Public Sub SetDefault()
            myDpi.SetDefault()
            ' Sets Dpi200x200, while the field initializer gives Dpi200x100. A new instance and a
            ' reset instance therefore compare unequal on Type.
            myType = ScanType_Dpi_200_200
        End Sub
    End Class

    ''' <summary>解像度</summary>
    <XmlType(TypeName:="ResolutionCapability")> _
    Public Class CResolutionCapability
        ' 解像度 200*100dpi は"true"
        Private myResol200_100 As String = True
        ' 解像度 200*200dpi は"true"
        Private myResol200_200 As String = True
        ' 解像度 300*300dpi は"false"
        Private myResol300_300 As String = False
        ' 解像度 400*400dpi は"false"
        Private myResol400_400 As String = False
        ' 解像度 600*600dpi は"false"
        Private myResol600_600 As String = False

        ''' <summary>解像度 200*100dpi</summary>
        Public Property Resol200_100() As String
            Set(ByVal value As String)
                ' Text form of each resolution flag. New instances hold "True" for 200x100 and
                ' 200x200 and "False" for the other three, from Boolean-to-String conversion.
                myResol200_100 = value
            End Set
            Get
                Return myResol200_100
            End Get
        End Property

        ''' <summary>解像度 200*200dpi</summary>
        Public Property Resol200_200() As String
            Set(ByVal value As String)
                myResol200_200 = value
            End Set
            Get
                Return myResol200_200
            End Get
        End Property

        ''' <summary>解像度 300*300dpi</summary>
        Public Property Resol300_300() As String
            Set(ByVal value As String)
                myResol300_300 = value
            End Set
            Get
                Return myResol300_300
            End Get
        End Property

        ''' <summary>解像度 400*400dpi</summary>
        Public Property Resol400_400() As String
            Set(ByVal value As String)
                myResol400_400 = value
            End Set
            Get
                Return myResol400_400
            End Get
        End Property

        ''' <summary>解像度 600*600dpi</summary>
        Public Property Resol600_600() As String
            Set(ByVal value As String)
                myResol600_600 = value
            End Set
            Get
                Return myResol600_600
            End Get
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <param name="">なし</param>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CResolutionCapability
            '----- コピーインスタンス作成
            Dim [cObj] As New CResolutionCapability
            ' Only strings are copied, so the copy is independent of this instance.
            With [cObj]
                .Resol200_100 = Resol200_100
                .Resol200_200 = Resol200_200
                .Resol300_300 = Resol300_300
                .Resol400_400 = Resol400_400
                .Resol600_600 = Resol600_600
            End With

            Return [cObj]
        End Function

        ''' <summary>等号比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CResolutionCapability) As Boolean
            ' ToUpper makes each flag match case-insensitively, so XML "false" equals the
            ' initializer's "False". objInfo must not be Nothing.
            Dim cInfo As CResolutionCapability = objInfo

            '----- 解像度の等号比較
            If Resol200_100.ToUpper.Equals(cInfo.Resol200_100.ToUpper) = False Then Return False
            '----- 解像度の等号比較
            If Resol200_200.ToUpper.Equals(cInfo.Resol200_200.ToUpper) = False Then Return False
            '----- 解像度の等号比較
            If Resol300_300.ToUpper.Equals(cInfo.Resol300_300.ToUpper) = False Then Return False
            '----- 解像度の等号比較
            If Resol400_400.ToUpper.Equals(cInfo.Resol400_400.ToUpper) = False Then Return False
            '----- 解像度の等号比較
            If Resol600_600.ToUpper.Equals(cInfo.Resol600_600.ToUpper) = False Then Return False

            ' 参照を解放
            cInfo = Nothing

            Return True
        End Function

        ''' <summary>既定値在入</summary>
        Public Sub SetDefault()
            '----- 初期値設定
            myResol200_100 = True
            ' Writes the same values as the field initializers, so a reset instance equals a new
            ' one.
            myResol200_200 = True
            myResol300_300 = False
            myResol400_400 = False
            myResol600_600 = False
        End Sub

        ''' <summary>解像度 200*100dpi</summary>
        <XmlIgnore()> _
        Public Property IsResol200_100() As Boolean
            Set(ByVal value As Boolean)
                ' Stores the Boolean as "True" or "False" in the field behind Resol200_100.
                ' XmlIgnore keeps only the text form in the XML.
                myResol200_100 = value
            End Set
            Get
                ' Converts the stored text to Boolean. Text that cannot be read as a Boolean, such
                ' as an empty string, raises InvalidCastException.
                Return myResol200_100
            End Get
        End Property

        ''' <summary>解像度 200*200dpi</summary>
        <XmlIgnore()> _
        Public Property IsResol200_200() As Boolean
            Set(ByVal value As Boolean)
                ' Same text-backed Boolean view as IsResol200_100, for the 200x200 field.
                myResol200_200 = value
            End Set
            Get
                Return myResol200_200
            End Get
        End Property

        ''' <summary>解像度 300*300dpi</summary>
        <XmlIgnore()> _
        Public Property IsResol300_300() As Boolean
            Set(ByVal value As Boolean)
                ' Same text-backed Boolean view, for the 300x300 field.
                myResol300_300 = value
            End Set
            Get
                Return myResol300_300
            End Get
        End Property

        ''' <summary>解像度 400*400dpi</summary>
        <XmlIgnore()> _
        Public Property IsResol400_400() As Boolean
            Set(ByVal value As Boolean)
                ' Same text-backed Boolean view, for the 400x400 field.
                myResol400_400 = value
            End Set
            Get
                Return myResol400_400
            End Get
        End Property

        ''' <summary>解像度 600*600dpi</summary>
        <XmlIgnore()> _
        Public Property IsResol600_600() As Boolean
            Set(ByVal value As Boolean)
                ' Same text-backed Boolean view, for the 600x600 field.
                myResol600_600 = value
            End Set
            Get
                Return myResol600_600
            End Get
        End Property
    End Class
End Namespace
