' Defines the SSFC base settings and two code-list item types, each with its typed collection.
' CSsfc holds location and security strings plus two nested objects, and its Copy and Equals hand
' those nested objects to their own Copy and Equals. CSubjectSetting and CSuffixSetting each carry
' an EditFlag that drives IsEdited and IsError, but their Equals ignores that flag. As a result, a
' collection's Equals reports only data differences, while its IsEdited and IsError report flag
' state. The collections wrap CollectionBase, copy element by element, and compare element by
' element in position order.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' SSFC基本設定
    ''' </summary>
    Public Class CSsfc

#Region "Members"
        ''' <summary>
        ''' The five location and level values are kept as strings defaulting to "0"; nothing here
        ''' checks that they are numeric.
        ''' </summary>
        Private myRoomNo As String = "0"
        Private myFloorNo As String = "0"
        Private myBuildingrNo As String = "0"
        Private myAreaNo As String = "0"
        Private mySecurityLevel As String = "0"
        ''' <summary>
        ''' Both nested objects are created with the instance. Copy and Equals call into them
        ''' without a Nothing check, so both properties must stay non-Nothing.
        ''' </summary>
        Private myDiscriminationCodeList As New CDiscriminationCodeList
        Private myCompanyCode As String = ""
        Private myWriteData As New CWriteData
#End Region

#Region "Properties"
        ''' <summary>部屋No</summary>
        Public Property RoomNo() As String
            Get
                Return Me.myRoomNo
            End Get
            Set(ByVal Value As String)
                Me.myRoomNo = Value
            End Set
        End Property

        ''' <summary>フロアNo</summary>
        Public Property FloorNo() As String
            Get
                Return Me.myFloorNo
            End Get
            Set(ByVal Value As String)
                Me.myFloorNo = Value
            End Set
        End Property

        ''' <summary>建物No</summary>
        Public Property BuildingrNo() As String
            Get
                Return Me.myBuildingrNo
            End Get
            Set(ByVal Value As String)
                Me.myBuildingrNo = Value
            End Set
        End Property

        ''' <summary>エリアNo</summary>
        Public Property AreaNo() As String
            Get
                Return Me.myAreaNo
            End Get
            Set(ByVal Value As String)
                Me.myAreaNo = Value
            End Set
        End Property

        ''' <summary>機密レベル</summary>
        Public Property SecurityLevel() As String
            Get
                Return Me.mySecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.mySecurityLevel = Value
            End Set
        End Property

        ''' <summary>集計機能I/U区分式所属グループ識別コードリスト</summary>
        Public Property DiscriminationCodeList() As CDiscriminationCodeList
            Get
                Return Me.myDiscriminationCodeList
            End Get
            Set(ByVal Value As CDiscriminationCodeList)
                Me.myDiscriminationCodeList = Value
            End Set
        End Property

        ''' <summary>会社コード</summary>
        Public Property CompanyCode() As String
            Get
                Return Me.myCompanyCode
            End Get
            Set(ByVal Value As String)
                Me.myCompanyCode = Value
            End Set
        End Property

        ''' <summary>書込み属性追加データ</summary>
        Public Property WriteData() As CWriteData
            Get
                Return Me.myWriteData
            End Get
            Set(ByVal Value As CWriteData)
                Me.myWriteData = Value
            End Set
        End Property

#End Region

#Region "Functions"
        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します。
        ''' </summary>
        Public Function Copy() As CSsfc
            ' Strings are assigned directly, while the two nested objects are taken from their own
            ' Copy methods rather than by sharing the references held here.
            Dim objNewInstance As New CSsfc
            With objNewInstance
                .RoomNo = Me.RoomNo
                .FloorNo = Me.FloorNo
                .BuildingrNo = Me.BuildingrNo
                .AreaNo = Me.AreaNo
                .SecurityLevel = Me.SecurityLevel
                .DiscriminationCodeList = Me.DiscriminationCodeList.Copy
                .CompanyCode = Me.CompanyCode
                .WriteData = Me.WriteData.Copy
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSsfc) As Boolean
            ' Checks run in field order and stop at the first difference. objInfo and every field
            ' on this side must be non-Nothing, and the nested list and write data are compared by
            ' their own Equals.
            With objInfo
                If Not Me.RoomNo.Equals(.RoomNo) Then
                    Return False
                End If
                If Not Me.FloorNo.Equals(.FloorNo) Then
                    Return False
                End If
                If Not Me.BuildingrNo.Equals(.BuildingrNo) Then
                    Return False
                End If
                If Not Me.AreaNo.Equals(.AreaNo) Then
                    Return False
                End If
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then
                    Return False
                End If
                If Not Me.DiscriminationCodeList.Equals(.DiscriminationCodeList) Then
                    Return False
                End If
                If Not Me.CompanyCode.Equals(.CompanyCode) Then
                    Return False
                End If
                If Not Me.WriteData.Equals(.WriteData) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' 集計機能I/U区分式所属グループ識別コードリスト
    ''' </summary>
    <XmlType(TypeName:="SubjectInfo")> _
    Public Class CSubjectSetting

#Region "Members"
        Private mySubjectNo As String = ""
        ''' <summary>
        ''' Declared as String but initialised from the Boolean False, so it holds the text "False";
        ''' IsEntry converts it back and forth.
        ''' </summary>
        Private myEntry As String = False
        Private mySubjectTitle As String = ""
        ''' <summary>
        ''' NotRegistered is outside every case that IsEntryByFlag, IsEdited and IsError accept, so
        ''' a new item reads False from all three.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
#End Region

#Region "Properties"
        ''' <summary>コード番号</summary>
        Public Property SubjectNo() As String
            Get
                Return Me.mySubjectNo
            End Get
            Set(ByVal Value As String)
                Me.mySubjectNo = Value
            End Set
        End Property

        ''' <summary>設定有無</summary>
        Public Property Entry() As String
            Get
                ' This raw text is what goes into the XML; IsEntry is the Boolean view of the same
                ' field.
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property

        ''' <summary>コード名称</summary>
        Public Property SubjectTitle() As String
            Get
                Return Me.mySubjectTitle
            End Get
            Set(ByVal Value As String)
                Me.mySubjectTitle = Value
            End Set
        End Property

        ''' <summary>項目編集FLAG</summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

#End Region


#Region "Functions"
        Public Sub New()
        End Sub
        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します。
        ''' </summary>
        Public Function Copy() As CSubjectSetting
            ' Copies EditFlag as well, although Equals does not compare it.
            Dim objNewInstance As New CSubjectSetting
            With objNewInstance
                .SubjectNo = Me.SubjectNo
                .Entry = Me.Entry
                .SubjectTitle = Me.SubjectTitle
                .EditFlag = Me.EditFlag
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSubjectSetting) As Boolean
            With objInfo
                ' EditFlag is not compared. Entry is compared through IsEntry, so the texts "True"
                ' and "true" count as equal, and stored text that CBool cannot convert makes this
                ' comparison throw.
                If Not Me.SubjectNo.Equals(.SubjectNo) Then
                    Return False
                End If
                If Not Me.IsEntry.Equals(.IsEntry) Then
                    Return False
                End If
                If Not Me.SubjectTitle.Equals(.SubjectTitle) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリストのデフォルトを設定します。
        ''' </summary>
        ''' <param name="_DoInit">項目編集FLAGをデフォルトに設定するかを設定します。</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the number and edit flag are kept and only the entry state and
            ' title are reset. With True, all four fields return to their constructed values.
            If _DoInit Then
                Me.mySubjectNo = ""
                Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            ' Assigning False to this String field stores "False", the same text the field starts
            ' with.
            Me.myEntry = False
            Me.mySubjectTitle = ""
        End Sub

        ''' <summary>
        ''' 対象のコードは、出荷時集計式で無いかを判定する
        ''' </summary>
        ''' <param name="strDefaultNo">出荷時集計式のコード番号を設定します</param>
        ''' <returns>真、偽</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            ' Both values must pass IsNumeric before CInt runs, so non-numeric text returns False
            ' rather than throwing.
            If Not IsNumeric(mySubjectNo) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            ' Compares numbers, not text: SubjectNo "007" and strDefaultNo "7" give True.
            ' IsNumeric also accepts text beyond the Integer range, which CInt would then reject
            ' with an overflow.
            If CInt(mySubjectNo) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 対象の集計情報が編集中に設定されており、追加・更新・削除された情報かを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsEntryByFlag() As Boolean
            ' An entry counts only when the flag is Modified, Appended or Registered and IsEntry
            ' is also True. For example, Registered with Entry "False" gives False, and Deleted
            ' gives False whatever Entry holds.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                     Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Registered
                    ' IsEntry is read only in these three cases, so an unconvertible Entry text
                    ' can throw here but not for other flags.
                    If Me.IsEntry = True Then
                        Return True
                    Else
                        Return False
                    End If

                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return False

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 対象の初期診断項目が編集されたかを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsEdited() As Boolean
            ' Registered is left out, so a stored but unchanged item is not reported as edited,
            ' while Deleted is reported.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                     Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 対象の初期診断項目値にエラーが有るかを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only flags counted as errors, and neither
            ' appears among the cases of IsEntryByFlag or IsEdited.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 対象の番号に集計式が存在するかを判定する
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsExist() As Boolean
            ' Uses Or rather than OrElse, so IsError is evaluated even when IsEntryByFlag is
            ' already True. An error-flagged item gives True whatever its Entry value.
            Return Me.IsEntryByFlag Or Me.IsError
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリストのデータを初期化します。
        ''' </summary>
        Public Sub ClearData()
            ' Clears only the title and keeps the number, entry state and flag; SetDefault(False)
            ' goes further and also resets the entry state.
            Me.SubjectTitle = ""
        End Sub

        ''' <summary>
        ''' This Boolean view of Entry is kept out of the XML by XmlIgnore, so only the string is
        ''' serialized. The getter applies CBool to the stored text, and the setter stores CStr of
        ''' the value, that is "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEntry = CStr(Value)
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' 集計機能I/U区分式所属グループ識別コードリストコレクション
    ''' </summary>
    <XmlType(TypeName:="SubjectInfoList")> _
    Public Class CSubjectSettingCollection
        Inherits System.Collections.CollectionBase

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリストを取得します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                ' index must lie in 0 to Count - 1; otherwise the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), CSubjectSetting)
            End Get

            Set(ByVal Value As CSubjectSetting)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリストを追加します
        ''' </summary>
        ''' <param name="value">集計機能I/U区分式所属グループ識別コードリスト情報</param>
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' 値が集計機能I/U区分式所属グループ識別コードリストコレクション内に存在する場合に、最初に見つかるインデックスを返します
        ''' </summary>
        ''' <param name="value">集計機能I/U区分式所属グループ識別コードリスト情報</param>
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, which this class does not
            ' override. They therefore match the same instance by reference, not an item with
            ' equal field values.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリスト情報を挿入します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">集計機能I/U区分式所属グループ識別コードリストを追加します</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリストオブジェクトを指定して、集計機能I/U区分式所属グループ識別コードリストコレクションから最初に見つかった集計機能I/U区分式所属グループ識別コードリストを削除します
        ''' </summary>
        ''' <param name="value">集計機能I/U区分式所属グループ識別コードリスト情報</param>
        Public Sub Remove(ByVal value As CSubjectSetting)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリストオブジェクトが集計機能I/U区分式所属グループ識別コードリストコレクション内にあるかどうかを判断します
        ''' </summary>
        ''' <param name="value">集計機能I/U区分式所属グループ識別コードリスト情報</param>
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリスト情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CSubjectSettingCollection
            ' Each element is copied through its own Copy, so the new collection holds none of
            ' this collection's item instances.
            Dim objNewInstance As New CSubjectSettingCollection()
            Dim i As Integer = 0
            For i = 0 To Me.Count - 1 Step 1
                objNewInstance.Add(Me.Item(i).Copy)
            Next
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリストの等価比較をします
        ''' </summary>
        ''' <param name="objInfo">集計機能I/U区分式所属グループ識別コードリスト比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean

            'コレクション内の要素数が異なる場合
            If objInfo Is Nothing Then
                ' Nothing or a different count gives False before any element is compared.
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Elements are compared by position, so the same items in a different order count
                ' as different. The argument's element is the receiver of Equals, and elements on
                ' both sides must be non-Nothing.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリスト情報のエラーチェックを行う
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsError() As Boolean

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Returns True at the first element whose flag marks an error; an empty collection
                ' returns False.
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function


        ''' <summary>
        ''' 集計機能I/U区分式所属グループ識別コードリスト情報において編集済みの項目が有るかを判定する
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsEdited() As Boolean

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Performs the same scan for edit flags, returning True as soon as one element is
                ' Modified, Appended or Deleted; an empty collection returns False.
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

    End Class

#Region "SuffixInfo"

    ''' <summary>
    ''' 集計機能I/U区分式所属固有IDの内容
    ''' </summary>
    <XmlType(TypeName:="SuffixInfo")> _
    Public Class CSuffixSetting

#Region "Member"
        Private myIndex As String = ""
        Private mySuffix As String = ""
        ''' <summary>
        ''' Starts as NotRegistered, which neither IsEdited nor IsError counts.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
#End Region

#Region "Properties"
        ''' <summary>インデックス</summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>集計機能I/U区分式所属固有ID</summary>
        Public Property Suffix() As String
            Get
                Return Me.mySuffix
            End Get
            Set(ByVal Value As String)
                Me.mySuffix = Value
            End Set
        End Property

        ''' <summary>項目編集FLAG</summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

#End Region

#Region "Functions"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します。
        ''' </summary>
        Public Function Copy() As CSuffixSetting
            ' Copies EditFlag too, though Equals does not compare it.
            Dim objNewInstance As New CSuffixSetting()
            With objNewInstance
                .Index = Me.Index
                .Suffix = Me.Suffix
                .EditFlag = Me.EditFlag
            End With
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSuffixSetting) As Boolean

            With objInfo
                ' Compares Index and Suffix only, so two items that differ only in EditFlag are
                ' equal. objInfo and both fields on this side must be non-Nothing.
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Suffix.Equals(.Suffix) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 対象の初期診断項目が編集されたかを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsEdited() As Boolean
            ' Follows the same rule as CSubjectSetting.IsEdited: Modified, Appended and Deleted
            ' count, and Registered does not.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                     Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 対象の初期診断項目値にエラーが有るかを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属固有IDの情報を初期化
        ''' </summary>
        Public Sub ClearData()
            ' Clears Suffix only; Index and EditFlag are kept.
            Me.Suffix = ""
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' 集計機能I/U区分式所属固有IDの一覧情報
    ''' </summary>
    <XmlType(TypeName:="SuffixInfoList")> _
    Public Class CSuffixSettingCollection
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報を取得します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                ' index must lie in 0 to Count - 1; otherwise the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), CSuffixSetting)
            End Get
            Set(ByVal Value As CSuffixSetting)
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報を追加します
        ''' </summary>
        ''' <param name="value">集計機能I/U区分式所属固有ID情報</param>
        Public Function Add(ByVal value As CSuffixSetting) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' 値が集計機能I/U区分式所属固有ID情報コレクション内に存在する場合に、最初に見つかるインデックスを返します
        ''' </summary>
        ''' <param name="value">集計機能I/U区分式所属固有情報</param>
        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            ' Matching here uses Object.Equals, which CSuffixSetting does not override, so only
            ' the same instance is found, not an item with equal Index and Suffix.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報を挿入します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">集計機能I/U区分式所属固有IDを追加します</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報オブジェクトを指定して、集計機能I/U区分式所属固有ID情報コレクションから最初に見つかった集計機能I/U区分式所属固有ID情報を削除します
        ''' </summary>
        ''' <param name="value">集計機能I/U区分式所属固有ID情報</param>
        Public Sub Remove(ByVal value As CSuffixSetting)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報オブジェクトが集計機能I/U区分式所属固有ID情報コレクション内にあるかどうかを判断します
        ''' </summary>
        ''' <param name="value">集計機能I/U区分式所属固有ID情報</param>
        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CSuffixSettingCollection
            Dim objNewInstance As New CSuffixSettingCollection()
            Dim i As Integer = 0
            For i = 0 To Me.Count - 1 Step 1
                ' Each element is duplicated through CSuffixSetting.Copy, including its EditFlag,
                ' so the new collection holds its own item instances.
                objNewInstance.Add(Me.Item(i).Copy)
            Next
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報コレクションの等価比較をします
        ''' </summary>
        ''' <param name="objInfo">集計機能I/U区分式所属固有ID情報コレクション比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean

            'コレクション内の要素数が異なる場合
            If objInfo Is Nothing Then
                ' Nothing or a different count gives False before any element is compared.
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Pairs are compared at the same index, so order matters; each element on both
                ' sides must be non-Nothing.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報のエラーチェックを行う
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsError() As Boolean

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Returns True at the first element flagged OnError or OnErrorDuplicate; an empty
                ' collection returns False.
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 集計機能I/U区分式所属固有ID情報において編集済みの項目が有るかを判定する
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsEdited() As Boolean

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Returns True at the first element flagged Modified, Appended or Deleted; an
                ' empty collection returns False.
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

    End Class

#End Region

End Namespace
