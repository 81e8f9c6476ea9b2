' Defines the data objects for one group of permanent parameter settings: content entries and
' their list, date and time, deep sleep, density shift, device name and address, dial-in numbers,
' discrimination codes and their list, driver password, tray, e-mail defaults and usable card
' types. Most values are held as strings that the constructors set, so Copy can build a new
' instance field by field and an overloaded Equals can compare chosen fields in order, returning
' False at the first mismatch. The Boolean views IsEntry and IsEnable convert to and from those
' strings and carry XmlIgnore, so XmlSerializer writes only the string form. The two
' CollectionBase lists copy and compare their items by position, and the content list can also
' report whether any item is in error or edited.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.Permanent.Parameter


    '----------------------------------------------------
    '       定義
    '----------------------------------------------------

    ''' <summary>
    ''' ContentInfoクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("ContentInfo")> _
    Public Class CContentSetting

        '' Contenr No.
        Private myContentNo As String


        '' Entry
        Private myEntry As String

        '' Content 
        Private myContent As String

        '' 未登録・削除・更新
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>
        ''' Contenr No.の取得・設定をします。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentNo() As String
            Get
                Return Me.myContentNo
            End Get
            Set(ByVal Value As String)
                Me.myContentNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Entryの取得・設定をします。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                ' Entry holds IsEntry in text form, and it is the member XmlSerializer writes
                ' because IsEntry is ignored. Storing text that CBool cannot convert here makes
                ' the IsEntry getter and Equals throw.
                Return myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Content の取得・設定をします。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Content() As String
            Get
                Return Me.myContent
            End Get
            Set(ByVal Value As String)
                Me.myContent = Value
            End Set
        End Property

        ''' <summary>
        ''' 編集状態を取得設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' EditFlag drives IsEntryByFlag, IsEdited and IsError. XmlSerializer writes it
                ' with the other public properties, but Equals does not compare it.
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A new item has no number, is not an entry and has empty content. NotRegistered is
            ' not one of the flags that IsEntryByFlag, IsEdited or IsError test, so all three
            ' return False for a fresh instance.
            Me.myContentNo = ""

            ' CStr(False) yields "False", a value the IsEntry getter can turn back into a Boolean.
            ' An empty string here would make that getter throw.
            Me.myEntry = CStr(False)

            Me.myContent = ""

            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CContentSetting
            ' The copy also takes EditFlag, so it keeps the source's edit state. Strings are
            ' immutable, so copying the references gives a result that is independent of the
            ' source.
            Dim objInfo As New CContentSetting

            With objInfo
                .ContentNo = Me.ContentNo
                .Entry = Me.Entry
                .Content = Me.Content
                .EditFlag = Me.EditFlag
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CContentSetting) As Boolean
            ' Compares ContentNo, the Boolean IsEntry and Content, in that order, and ignores
            ' EditFlag. Two items that differ only in edit state are therefore equal. Entry is
            ' compared through CBool, so an Entry of "False" and one of "false" count as the same.
            ' ContentNo and Content are compared as exact, case-sensitive text.
            With objInfo
                If Not Me.ContentNo.Equals(.ContentNo) Then
                    Return False
                End If

                If Not Me.IsEntry.Equals(.IsEntry) Then
                    Return False
                End If

                If Not Me.Content.Equals(.Content) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' オブジェクトをデフォルト値で初期化します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True, the number and the edit flag are reset as well. With False, only
            ' Entry and Content return to their defaults. For example, item number 3 marked
            ' Modified stays number 3 and Modified, but becomes a non-entry with empty content.
            If _DoInit = True Then
                Me.myContentNo = ""
                Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            Me.myEntry = CStr(False)
            Me.myContent = ""
        End Sub

        ''' <summary>
        ''' オブジェクトがデフォルト値かを返す
        ''' </summary>
        ''' <returns>True:default False:not default </returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides are checked with IsNumeric and converted with CInt, so "03" and "3"
            ' match. Non-numeric text on either side returns False instead of throwing. A numeric
            ' string outside the Integer range passes IsNumeric, and CInt then raises an
            ' OverflowException. CInt rounds fractions, so "2.5" becomes 2.
            If Not IsNumeric(myContentNo) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            If (CInt(myContentNo) = CInt(strDefaultNo)) Then
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' 作成時に使用する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean
            ' Returns True only when the flag is Modified, Appended or Registered and IsEntry is
            ' True. Deleted and every other flag return False whatever Entry holds. For example,
            ' Registered with Entry "True" gives True, while Deleted with Entry "True" gives
            ' False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Appended, _
                    CEnumDefine.EEditFlag.Registered

                    If IsEntry Then
                        Return True
                    Else
                        Return False
                    End If
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集済みかを返す
        ''' </summary>
        ''' <returns>
        ''' True:編集済み
        ''' False:未編集
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Modified, Appended and Deleted count as edits. Registered, NotRegistered and the two
            ' error flags do not, so an item marked Registered reports unedited until its flag
            ' changes.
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
        ''' Errorかを返す
        ''' </summary>
        ''' <returns>True:Error False:not Error</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors. Entry is not consulted, so an
            ' item in error is reported whether or not it is an entry.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在するかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' An item exists when it is an active entry or is in error. For example, OnError with
            ' Entry "False" still gives True. VB's Or does not short-circuit, so IsError runs even
            ' when IsEntryByFlag is already True.
            Return Me.IsEntryByFlag Or Me.IsError
        End Function

        ''' <summary>
        ''' Is Entryを取得設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' True:有効　False:無効
        ''' </returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool parses "True" and "False" in any letter case, and it also accepts numeric
                ' text, where "0" is False and any other number is True. An empty string or other
                ' text raises an InvalidCastException, so Entry must hold convertible text before
                ' this getter is read.
                Return CBool(myEntry)
            End Get
            Set(ByVal _value As Boolean)
                ' Stores "True" or "False", which is the form Entry and XmlSerializer then carry.
                myEntry = CStr(_value)
            End Set
        End Property


        ''' <summary>
        ''' データクリア
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only Content is cleared. ContentNo, Entry and EditFlag keep their values, whereas
            ' SetDefault also resets Entry.
            Content = ""
        End Sub

    End Class


    ''' <summary>
    ''' CContentSettingCollectionコレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("ContentInfoList")> _
    Public Class CContentSettingCollection

        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A typed wrapper over CollectionBase's inner List. Copy, Equals, IsError and IsEdited
            ' call members on every item, so the list must hold no Nothing entries.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデックスからCContentSettingオブジェクトを取得設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CContentSetting
            Get
                ' List(index) raises an ArgumentOutOfRangeException for any index outside 0 to
                ' Count - 1.
                Return CType(List(index), CContentSetting)
            End Get
            Set(ByVal value As CContentSetting)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションにCContentSettingオブジェクトを追加する
        ''' </summary>
        ''' <param name="value">追加するCContentSettingオブジェクト</param>
        ''' <returns>追加先のインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CContentSetting) As Integer
            ' Returns the new item's position, which equals the Count before the call.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' コレクション内にある指定されたCContentSettingオブジェクトのインデックスを返す
        ''' </summary>
        ''' <param name="value">インデックスを返すCContentSettingオブジェクト</param>
        ''' <returns>指定されたCContentSettingオブジェクトのインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CContentSetting) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, which CContentSetting only
            ' overloads and does not override. They therefore match the very same instance: an
            ' equal-valued copy gives -1 here.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' コレクションの指定された位置にCContentSettingオブジェクトを挿入する
        ''' </summary>
        ''' <param name="index">挿入先のインデックス</param>
        ''' <param name="value">挿入するCContentSettingオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CContentSetting)
            ' index may equal Count, which appends the item. Items at and after index move up by
            ' one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトをコレクションから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CContentSetting)
            ' Removes the first item that is the same instance. If none is found, the list stays
            ' unchanged and no error is raised.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションに指定されたオブジェクトが含まれているかどうかを返す
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>しているならTrue、そうでないならFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CContentSetting) As Boolean
            ' Uses the same instance matching as IndexOf, so Contains returns False for a copy
            ' made by Copy.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CContentSettingCollection
            ' Builds a new list by copying each item in order. The result has the same count and
            ' positions but separate item instances, and each item keeps its EditFlag.
            Dim objInfo As New CContentSettingCollection

            For ii As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(ii).Copy)
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CContentSettingCollection) As Boolean
            ' Nothing or a different count returns False before any item is touched. After that,
            ' items are compared pair by pair by position with CContentSetting.Equals, so the same
            ' items in another order are unequal, and EditFlag differences are ignored.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For ii As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' 1件以上Errorが存在しているか判断する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first item in error. An empty list returns False.
            For ii As Integer = 0 To Me.Count - 1
                If Me.Item(ii).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' １件以上編集されているか判断する
        ''' </summary>
        ''' <returns>True:編集されている False:編集されていない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Returns True as soon as one item reports Modified, Appended or Deleted. An empty
            ' list returns False.
            For ii As Integer = 0 To Me.Count - 1
                If Me.Item(ii).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class


    ''' <summary>
    ''' 日付、時刻、タイムゾーンを表す
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDateTime

        '' 日付
        Private myDate As String

        '' 時刻
        Private myTime As String

        '' タイムゾーン
        Private myTimeZone As String

        ''' <summary>
        ''' Date, time and time zone are kept as free text, with no parsing or checking. Empty
        ''' strings here let Equals compare them without a Nothing check.
        ''' </summary>
        Public Sub New()
            myDate = ""
            myTime = ""
            myTimeZone = ""
        End Sub

        ''' <summary>
        ''' 日付
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DateInfo() As String
            Get
                Return myDate
            End Get
            Set(ByVal Value As String)
                Me.myDate = Value
            End Set
        End Property

        ''' <summary>
        ''' 時刻
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal Value As String)
                Me.myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムゾーン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeZone() As String
            Get
                Return myTimeZone
            End Get
            Set(ByVal Value As String)
                Me.myTimeZone = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTime
            ' The three strings are copied as they are, so the copy holds exactly the same text,
            ' with no normalisation of formats.
            Dim objInfo As New CDateTime

            With objInfo
                .DateInfo = Me.DateInfo
                .Time = Me.Time
                .TimeZone = Me.TimeZone
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDateTime) As Boolean
            With objInfo
                ' The parts are compared as exact, case-sensitive text, so "10:00" and "10:00:00"
                ' differ even if they mean the same time. The check stops at the first differing
                ' part.
                If Not Me.DateInfo.Equals(.DateInfo) Then
                    Return False
                End If

                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If

                If Not Me.TimeZone.Equals(.TimeZone) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Deep Sleepを表す
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("DeepSleep")> _
    Public Class CDeepSleep

        '' Deep Sleep
        Private myEnable As String

        ''' <summary>
        ''' Starts as COMMON_OFF. The constants are declared below this line, which VB allows for
        ''' Const members.
        ''' </summary>
        Public Sub New()
            myEnable = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Enable holds one of these two strings whenever it was set through IsEnable. The IsEnable
        ''' getter compares with COMMON_ON exactly, so "on" or "ON" read as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        '' Deep Sleep の取得・設定をします
        Public Property Enable() As String
            Get
                Return myEnable
            End Get

            Set(ByVal Value As String)
                ' Accepts any text without checking it. IsEnable treats everything except exactly
                ' COMMON_ON as off.
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeepSleep
            ' Copies the raw Enable text, including a Nothing or empty value, without normalising
            ' it.
            Dim objInfo As New CDeepSleep

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeepSleep) As Boolean
            With objInfo
                ' Compares the raw Enable text case-sensitively, so "Off" and "off" are unequal
                ' even though IsEnable reads both as off.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' DeepSleepのOn/Off
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' True：On False:Off
        ''' </returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' When Enable is Nothing or empty, reading IsEnable writes COMMON_OFF back to it.
                ' A getter call can therefore change what Enable and Equals see afterwards.
                If myEnable Is Nothing OrElse myEnable = String.Empty Then
                    myEnable = COMMON_OFF
                End If

                ' This is an ordinal, case-sensitive check, so only text equal to COMMON_ON gives
                ' True.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal _value As Boolean)
                ' Always writes one of the two constants, which replaces any earlier free text in
                ' Enable.
                If _value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If

            End Set
        End Property
    End Class

    ''' <summary>
    '''           濃度シフト
    ''' </summary>
    ''' <remarks></remarks>

    Public Class CDensityShift

        '' Text/Photo　濃度シフト
        Private myTextPhot As String


        '' Text　濃度シフト
        Private myText As String

        '' Photo　濃度シフト
        Private myPhoto As String

        '' Pencil 濃度シフト
        Private myPencil As String


        ''' <summary>
        ''' Text/Photo　濃度シフトを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TextPhot() As String
            Get
                ' The names TextPhot and myTextPhot are used as they stand. XmlSerializer takes
                ' the element name from the property name, so renaming it changes the stored data.
                Return myTextPhot
            End Get
            Set(ByVal Value As String)
                Me.myTextPhot = Value
            End Set
        End Property


        ''' <summary>
        ''' Text　濃度シフトを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Text() As String
            Get
                Return Me.myText
            End Get
            Set(ByVal Value As String)
                Me.myText = Value
            End Set
        End Property

        ''' <summary>
        ''' Photo　濃度シフトを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Photo() As String
            Get
                Return Me.myPhoto
            End Get
            Set(ByVal Value As String)
                Me.myPhoto = Value
            End Set
        End Property

        ''' <summary>
        ''' Pencil　濃度シフトを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Pencil() As String
            Get
                Return Me.myPencil
            End Get
            Set(ByVal Value As String)
                Me.myPencil = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The four density shifts start empty and are stored as unchecked strings, so Copy and
            ' Equals work on a new instance without Nothing checks.
            myTextPhot = ""
            myText = ""
            myPhoto = ""
            myPencil = ""

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>現在のオブジェクトのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDensityShift
            ' Copies all four shifts, so the copy compares equal to the source under Equals.
            Dim objInfo As New CDensityShift

            With objInfo
                .TextPhot = Me.TextPhot
                .Text = Me.Text
                .Photo = Me.Photo
                .Pencil = Me.Pencil
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDensityShift) As Boolean
            With objInfo
                ' Checks TextPhot, Text, Photo and Pencil in that order and returns at the first
                ' case-sensitive mismatch. A Nothing argument raises a NullReferenceException when
                ' its first field is read.
                If Not Me.TextPhot.Equals(.TextPhot) Then
                    Return False
                End If

                If Not Me.Text.Equals(.Text) Then
                    Return False
                End If

                If Not Me.Photo.Equals(.Photo) Then
                    Return False
                End If

                If Not Me.Pencil.Equals(.Pencil) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    '''         CDeviceNameAddrSettingクラス
    ''' </summary>
    ''' <remarks></remarks>

    Public Class CDeviceNameAddrSetting

        '' 名前
        Private myName As String


        '' アドレス
        Private myAddress As String

        ''' <summary>
        ''' 名前を取得設定します。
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
        ''' アドレスを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)

                Me.myAddress = Value

            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Name and address start empty and are stored without any format check.
            myName = ""

            myAddress = ""

        End Sub

        ''' <summary>
        ''' CDeviceNameAddrSettingクラスオブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceNameAddrSetting

            ' Both values are copied as they are, so the copy equals the source under Equals.
            Dim objInfo As New CDeviceNameAddrSetting

            With objInfo

                .Name = Me.Name

                .Address = Me.Address

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CDeviceNameAddrSettingクラスオブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNameAddrSetting) As Boolean

            With objInfo

                ' Exact text comparison: addresses that differ only in letter case count as
                ' different.
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' ダイヤルインに関するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDialIn

        '' Fax-in 設定
        Private myEnable As String

        '' Fax番号
        Private myFaxNo As String

        '' 電話番号
        Private myTelNo As String

        '' PCからのFax送信用
        Private myPcFaxNo As String

        ''' <summary>
        ''' Fax-in 設定を取得設定するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Fax番号を取得設定するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxNo() As String
            Get
                Return Me.myFaxNo
            End Get
            Set(ByVal Value As String)

                Me.myFaxNo = Value

            End Set
        End Property

        ''' <summary>
        ''' 電話番号を取得設定するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TelNo() As String
            Get
                Return Me.myTelNo
            End Get
            Set(ByVal Value As String)
                Me.myTelNo = Value
            End Set
        End Property

        ''' <summary>
        ''' PCからのFax送信用を取得設定するプロパティです
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PcFaxNo() As String
            Get
                Return Me.myPcFaxNo
            End Get
            Set(ByVal Value As String)
                Me.myPcFaxNo = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts as the text "False" and the numbers start empty. There is no Boolean
            ' view in this class, so callers read and write the text directly.
            myEnable = "False"

            myFaxNo = ""

            myTelNo = ""

            myPcFaxNo = ""

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDialIn

            ' Copies all four values as they are, including Enable text other than "True" or
            ' "False".
            Dim objInfo As New CDialIn

            With objInfo

                .Enable = Me.Enable

                .FaxNo = Me.FaxNo

                .TelNo = Me.TelNo

                .PcFaxNo = Me.PcFaxNo

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDialIn) As Boolean

            With objInfo

                ' Enable is compared as text too, so "False" and "false" are unequal here.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.FaxNo.Equals(.FaxNo) Then
                    Return False
                End If

                If Not Me.TelNo.Equals(.TelNo) Then
                    Return False
                End If

                If Not Me.PcFaxNo.Equals(.PcFaxNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''   スレーブ用　DiscriminationCodeinfoを表しています
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDiscriminationCodeinf

        '' 識別コード(0-9999)
        Private myDiscriminationCode As String

        ''' <summary>
        ''' 識別コードを設定・取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DiscriminationCode() As String
            Get
                Return myDiscriminationCode
            End Get
            Set(ByVal Value As String)
                Me.myDiscriminationCode = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The code is stored as text without a range check, and empty means not set. Equals
            ' compares the text, so "0012" and "12" differ.
            myDiscriminationCode = ""
        End Sub

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDiscriminationCodeinf
            ' Copies the single code text into a new instance.
            Dim objInfo As New CDiscriminationCodeinf

            With objInfo
                .DiscriminationCode = Me.DiscriminationCode
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDiscriminationCodeinf) As Boolean
            With objInfo
                If Not Me.DiscriminationCode.Equals(.DiscriminationCode) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    '''  スレーブ用　CDiscriminationCodeinfクラスのリスト
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDiscriminationCodeList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Follows the same CollectionBase pattern as CContentSettingCollection. Items must not
            ' be Nothing for Copy and Equals. IndexOf, Contains and Remove match by instance,
            ' because CDiscriminationCodeinf does not override Object.Equals.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデックスから CDiscriminationCodeinfオブジェクトを取得設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>変更不可</remarks>
        Default Public Property Item(ByVal index As Integer) As CDiscriminationCodeinf
            Get
                ' Raises an ArgumentOutOfRangeException for any index outside 0 to Count - 1.
                Return CType(List(index), CDiscriminationCodeinf)
            End Get
            Set(ByVal value As CDiscriminationCodeinf)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションにCDiscriminationCodeinfオブジェクトを追加する
        ''' </summary>
        ''' <param name="value">追加する CDiscriminationCodeinfオブジェクト</param>
        ''' <returns>追加先のインデックス</returns>
        ''' <remarks>変更不可</remarks>
        Public Function Add(ByVal value As CDiscriminationCodeinf) As Integer
            ' Returns the new item's position, which is the Count before the call.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' コレクション内にある指定されたCDiscriminationCodeinfオブジェクトのインデックスを返す
        ''' </summary>
        ''' <param name="value">インデックスを返す CDiscriminationCodeinfオブジェクト</param>
        ''' <returns>指定されたCDiscriminationCodeinfオブジェクトのインデックス</returns>
        ''' <remarks>変更不可</remarks>
        Public Function IndexOf(ByVal value As CDiscriminationCodeinf) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' コレクションの指定された位置に CDiscriminationCodeinfオブジェクトを挿入する
        ''' </summary>
        ''' <param name="index">挿入先のインデックス</param>
        ''' <param name="value">挿入するCDiscriminationCodeinfオブジェクト</param>
        ''' <remarks>変更不可</remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDiscriminationCodeinf)
            ' index may equal Count, which appends the item. Later items move up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトをコレクションから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks>変更不可</remarks>
        Public Sub Remove(ByVal value As CDiscriminationCodeinf)
            ' A code object that only equals a stored one by value is not found, so the list stays
            ' unchanged.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションに指定されたオブジェクトが含まれているかどうかを返す
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>しているならTrue、そうでないならFalse</returns>
        ''' <remarks>変更不可</remarks>
        Public Function Contains(ByVal value As CDiscriminationCodeinf) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>変更不可</remarks>
        Public Function Copy() As CDiscriminationCodeList
            Dim objInfo As New CDiscriminationCodeList

            For ii As Integer = 0 To Me.Count - 1
                ' Each item is copied into the new list in the same order.
                objInfo.Add(Me.Item(ii).Copy)
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks>変更不可</remarks>
        Public Overloads Function Equals(ByVal objInfo As CDiscriminationCodeList) As Boolean
            ' Nothing or a different count returns False first. The pairwise check is
            ' order-sensitive: for example, ("1","2") against ("2","1") returns False at index 0.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For ii As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

    ''' <summary>
    '''  パスワード設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDriverPasswordSetting

        '' パスワード設定
        Private myEnable As String


        '' パスワード
        Private myPassword As String

        ''' <summary>
        ''' IsEnable writes exactly these values but compares them case-insensitively, so "on", "ON"
        ''' and "On" all read as enabled.
        ''' </summary>
        Public Const CONFUC_ON As String = "On"
        Public Const CONFUC_OFF As String = "Off"

        ''' <summary>
        ''' パスワード設定を取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワードを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts empty rather than CONFUC_OFF. The IsEnable getter replaces the empty
            ' value with CONFUC_OFF on its first read.
            myEnable = ""

            myPassword = ""

        End Sub

        ''' <summary>
        ''' CDriverPasswordSettingクラスオブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDriverPasswordSetting

            ' Copies Enable and Password as they are, so an empty Enable stays empty in the copy.
            Dim objInfo As New CDriverPasswordSetting

            With objInfo

                .Enable = Me.Enable

                .Password = Me.Password

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CDriverPasswordSettingクラスオブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDriverPasswordSetting) As Boolean

            With objInfo

                ' Enable is compared as raw text, so "" and "Off", or "on" and "On", differ here,
                ' although IsEnable gives the same Boolean for each pair.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                ' The password text is compared directly and case-sensitively, so a change in
                ' letter case alone makes the two settings unequal.
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' パスワード設定のOn/Off
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' True：On False:Off
        ''' </returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty is rewritten to CONFUC_OFF before the comparison. Reading the
                ' property can therefore change Enable and later Equals results.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = CONFUC_OFF
                End If
                ' ToUpper on both sides makes the check case-insensitive. Any text that does not
                ' upper-case to "ON" falls through to False.
                If myEnable.ToUpper.Equals(CONFUC_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal _value As Boolean)
                ' Always writes one of the two constants, so later raw Enable comparisons see a
                ' consistent case.
                If _value Then
                    myEnable = CONFUC_ON
                Else
                    myEnable = CONFUC_OFF
                End If

            End Set
        End Property

    End Class

    ''' <summary>
    '''   トレイ/給紙テーブルのすべてのデータを保持
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CEachTray

        '' トレイ
        Private myTray1 As String

        '' Hand
        Private myHand As String

        ''' <summary>
        ''' トレイ/給紙
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Tray1() As String
            Get
                Return Me.myTray1
            End Get
            Set(ByVal Value As String)
                Me.myTray1 = Value
            End Set
        End Property

        ''' <summary>
        ''' Hand
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hand() As String
            Get
                Return Me.myHand
            End Get
            Set(ByVal Value As String)
                Me.myHand = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both values start empty and are plain strings, with no fixed set of allowed values
            ' in this class.
            myTray1 = ""
            myHand = ""

        End Sub

        ''' <summary>
        ''' CEachTrayクラスオブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEachTray

            ' Copies both values as they are, so the copy equals the source under Equals.
            Dim objInfo As New CEachTray

            With objInfo
                .Tray1 = Me.Tray1
                .Hand = Me.Hand
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CEachTrayクラスオブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEachTray) As Boolean
            With objInfo
                ' Tray1 is checked before Hand, and the method returns at the first case-sensitive
                ' mismatch.
                If Not Me.Tray1.Equals(.Tray1) Then
                    Return False
                End If

                If Not Me.Hand.Equals(.Hand) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''         CEMailDefaultクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("Email")> _
    Public Class CEMailDefault

        '' 件名番号
        Private mySubjectNo As String


        '' 本文番号
        Private myContentNo As String

        ''' <summary>
        ''' 件名番号を取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SubjectNo() As String
            Get
                Return Me.mySubjectNo
            End Get
            Set(ByVal Value As String)
                Me.mySubjectNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 本文番号の取得設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentNo() As String
            Get
                Return Me.myContentNo
            End Get
            Set(ByVal Value As String)

                Me.myContentNo = Value

            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The subject and body are referred to by number strings, not by their text. The
            ' XmlType attribute makes XmlSerializer name this type Email.
            mySubjectNo = ""

            myContentNo = ""

        End Sub

        ''' <summary>
        ''' CEMailDefaultのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEMailDefault

            ' Copies both numbers as text, with no parsing.
            Dim objInfo As New CEMailDefault

            With objInfo
                .SubjectNo = Me.SubjectNo
                .ContentNo = Me.ContentNo
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CEMailDefaultクラスオブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEMailDefault) As Boolean
            With objInfo
                ' Numbers are compared as text, so "01" and "1" differ here, unlike the numeric
                ' match in CContentSetting.IsDefault.
                If Not Me.SubjectNo.Equals(.SubjectNo) Then
                    Return False
                End If

                If Not Me.ContentNo.Equals(.ContentNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    '''  使用可能カードタイプ
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("EnableCardType2")> _
    Public Class CEnableCardType

        '' カードタイプ
        Private myCardType As String

        '' 使用可能カードタイプ
        Private myExtraCardTypeName As String


        ''' <summary>
        ''' These are the known values for CardType. A constant's value does not always repeat its
        ''' name; for example, CardType_TypeA holds "Mifare". Code should use the constant, not
        ''' build the value from the name.
        ''' </summary>
        Public Const CardType_Felica As String = "Felica"
        Public Const CardType_TypeA As String = "Mifare"
        Public Const CardType_Hid As String = "Hid"
        Public Const CardType_MifarePid As String = "MifarePid"
        Public Const CardType_LegicPid As String = "LegicPid"
        Public Const CardType_Ssfc As String = "Ssfc"
        Public Const CardType_FcfGeneral As String = "FcfGeneral"
        Public Const CardType_FcfCampus As String = "FcfCampus"
        Public Const CardType_HidIClass As String = "HidIClass"
        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
        Public Const CardType_FelicaNec As String = "FelicaNec"
        Public Const CardType_FelicaPrivate As String = "FelicaPrivate"
        ''' <summary>
        ''' Each value in the series from ExtraCardType_100 to ExtraCardType_255 repeats its
        ''' constant's name.
        ''' </summary>
        Public Const CardType_ExtraCardType_100 As String = "ExtraCardType_100"
        Public Const CardType_ExtraCardType_101 As String = "ExtraCardType_101"
        Public Const CardType_ExtraCardType_102 As String = "ExtraCardType_102"
        Public Const CardType_ExtraCardType_103 As String = "ExtraCardType_103"
        Public Const CardType_ExtraCardType_104 As String = "ExtraCardType_104"
        Public Const CardType_ExtraCardType_105 As String = "ExtraCardType_105"
        Public Const CardType_ExtraCardType_106 As String = "ExtraCardType_106"
        Public Const CardType_ExtraCardType_107 As String = "ExtraCardType_107"
        Public Const CardType_ExtraCardType_108 As String = "ExtraCardType_108"
        Public Const CardType_ExtraCardType_109 As String = "ExtraCardType_109"
        Public Const CardType_ExtraCardType_110 As String = "ExtraCardType_110"
        Public Const CardType_ExtraCardType_111 As String = "ExtraCardType_111"
        Public Const CardType_ExtraCardType_112 As String = "ExtraCardType_112"
        Public Const CardType_ExtraCardType_113 As String = "ExtraCardType_113"
        Public Const CardType_ExtraCardType_114 As String = "ExtraCardType_114"
        Public Const CardType_ExtraCardType_115 As String = "ExtraCardType_115"
        Public Const CardType_ExtraCardType_116 As String = "ExtraCardType_116"
        Public Const CardType_ExtraCardType_117 As String = "ExtraCardType_117"
        Public Const CardType_ExtraCardType_118 As String = "ExtraCardType_118"
        Public Const CardType_ExtraCardType_119 As String = "ExtraCardType_119"
        Public Const CardType_ExtraCardType_120 As String = "ExtraCardType_120"
        Public Const CardType_ExtraCardType_121 As String = "ExtraCardType_121"
        Public Const CardType_ExtraCardType_122 As String = "ExtraCardType_122"
        Public Const CardType_ExtraCardType_123 As String = "ExtraCardType_123"
        Public Const CardType_ExtraCardType_124 As String = "ExtraCardType_124"
        Public Const CardType_ExtraCardType_125 As String = "ExtraCardType_125"
        Public Const CardType_ExtraCardType_126 As String = "ExtraCardType_126"
        Public Const CardType_ExtraCardType_127 As String = "ExtraCardType_127"
        Public Const CardType_ExtraCardType_128 As String = "ExtraCardType_128"
        Public Const CardType_ExtraCardType_129 As String = "ExtraCardType_129"
        Public Const CardType_ExtraCardType_130 As String = "ExtraCardType_130"
        Public Const CardType_ExtraCardType_131 As String = "ExtraCardType_131"
        Public Const CardType_ExtraCardType_132 As String = "ExtraCardType_132"
        Public Const CardType_ExtraCardType_133 As String = "ExtraCardType_133"
        Public Const CardType_ExtraCardType_134 As String = "ExtraCardType_134"
        Public Const CardType_ExtraCardType_135 As String = "ExtraCardType_135"
        Public Const CardType_ExtraCardType_136 As String = "ExtraCardType_136"
        Public Const CardType_ExtraCardType_137 As String = "ExtraCardType_137"
        Public Const CardType_ExtraCardType_138 As String = "ExtraCardType_138"
        Public Const CardType_ExtraCardType_139 As String = "ExtraCardType_139"
        Public Const CardType_ExtraCardType_140 As String = "ExtraCardType_140"
        Public Const CardType_ExtraCardType_141 As String = "ExtraCardType_141"
        Public Const CardType_ExtraCardType_142 As String = "ExtraCardType_142"
        Public Const CardType_ExtraCardType_143 As String = "ExtraCardType_143"
        Public Const CardType_ExtraCardType_144 As String = "ExtraCardType_144"
        Public Const CardType_ExtraCardType_145 As String = "ExtraCardType_145"
        Public Const CardType_ExtraCardType_146 As String = "ExtraCardType_146"
        Public Const CardType_ExtraCardType_147 As String = "ExtraCardType_147"
        Public Const CardType_ExtraCardType_148 As String = "ExtraCardType_148"
        Public Const CardType_ExtraCardType_149 As String = "ExtraCardType_149"
        Public Const CardType_ExtraCardType_150 As String = "ExtraCardType_150"
        Public Const CardType_ExtraCardType_151 As String = "ExtraCardType_151"
        Public Const CardType_ExtraCardType_152 As String = "ExtraCardType_152"
        Public Const CardType_ExtraCardType_153 As String = "ExtraCardType_153"
        Public Const CardType_ExtraCardType_154 As String = "ExtraCardType_154"
        Public Const CardType_ExtraCardType_155 As String = "ExtraCardType_155"
        Public Const CardType_ExtraCardType_156 As String = "ExtraCardType_156"
        Public Const CardType_ExtraCardType_157 As String = "ExtraCardType_157"
        Public Const CardType_ExtraCardType_158 As String = "ExtraCardType_158"
        Public Const CardType_ExtraCardType_159 As String = "ExtraCardType_159"
        Public Const CardType_ExtraCardType_160 As String = "ExtraCardType_160"
        Public Const CardType_ExtraCardType_161 As String = "ExtraCardType_161"
        Public Const CardType_ExtraCardType_162 As String = "ExtraCardType_162"
        Public Const CardType_ExtraCardType_163 As String = "ExtraCardType_163"
        Public Const CardType_ExtraCardType_164 As String = "ExtraCardType_164"
        Public Const CardType_ExtraCardType_165 As String = "ExtraCardType_165"
        Public Const CardType_ExtraCardType_166 As String = "ExtraCardType_166"
        Public Const CardType_ExtraCardType_167 As String = "ExtraCardType_167"
        Public Const CardType_ExtraCardType_168 As String = "ExtraCardType_168"
        Public Const CardType_ExtraCardType_169 As String = "ExtraCardType_169"
        Public Const CardType_ExtraCardType_170 As String = "ExtraCardType_170"
        Public Const CardType_ExtraCardType_171 As String = "ExtraCardType_171"
        Public Const CardType_ExtraCardType_172 As String = "ExtraCardType_172"
        Public Const CardType_ExtraCardType_173 As String = "ExtraCardType_173"
        Public Const CardType_ExtraCardType_174 As String = "ExtraCardType_174"
        Public Const CardType_ExtraCardType_175 As String = "ExtraCardType_175"
        Public Const CardType_ExtraCardType_176 As String = "ExtraCardType_176"
        Public Const CardType_ExtraCardType_177 As String = "ExtraCardType_177"
        Public Const CardType_ExtraCardType_178 As String = "ExtraCardType_178"
        Public Const CardType_ExtraCardType_179 As String = "ExtraCardType_179"
        Public Const CardType_ExtraCardType_180 As String = "ExtraCardType_180"
        Public Const CardType_ExtraCardType_181 As String = "ExtraCardType_181"
        Public Const CardType_ExtraCardType_182 As String = "ExtraCardType_182"
        Public Const CardType_ExtraCardType_183 As String = "ExtraCardType_183"
        Public Const CardType_ExtraCardType_184 As String = "ExtraCardType_184"
        Public Const CardType_ExtraCardType_185 As String = "ExtraCardType_185"
        Public Const CardType_ExtraCardType_186 As String = "ExtraCardType_186"
        Public Const CardType_ExtraCardType_187 As String = "ExtraCardType_187"
        Public Const CardType_ExtraCardType_188 As String = "ExtraCardType_188"
        Public Const CardType_ExtraCardType_189 As String = "ExtraCardType_189"
        Public Const CardType_ExtraCardType_190 As String = "ExtraCardType_190"
        Public Const CardType_ExtraCardType_191 As String = "ExtraCardType_191"
        Public Const CardType_ExtraCardType_192 As String = "ExtraCardType_192"
        Public Const CardType_ExtraCardType_193 As String = "ExtraCardType_193"
        Public Const CardType_ExtraCardType_194 As String = "ExtraCardType_194"
        Public Const CardType_ExtraCardType_195 As String = "ExtraCardType_195"
        Public Const CardType_ExtraCardType_196 As String = "ExtraCardType_196"
        Public Const CardType_ExtraCardType_197 As String = "ExtraCardType_197"
        Public Const CardType_ExtraCardType_198 As String = "ExtraCardType_198"
        Public Const CardType_ExtraCardType_199 As String = "ExtraCardType_199"
        Public Const CardType_ExtraCardType_200 As String = "ExtraCardType_200"
        Public Const CardType_ExtraCardType_201 As String = "ExtraCardType_201"
        Public Const CardType_ExtraCardType_202 As String = "ExtraCardType_202"
        Public Const CardType_ExtraCardType_203 As String = "ExtraCardType_203"
        Public Const CardType_ExtraCardType_204 As String = "ExtraCardType_204"
        Public Const CardType_ExtraCardType_205 As String = "ExtraCardType_205"
        Public Const CardType_ExtraCardType_206 As String = "ExtraCardType_206"
        Public Const CardType_ExtraCardType_207 As String = "ExtraCardType_207"
        Public Const CardType_ExtraCardType_208 As String = "ExtraCardType_208"
        Public Const CardType_ExtraCardType_209 As String = "ExtraCardType_209"
        Public Const CardType_ExtraCardType_210 As String = "ExtraCardType_210"
        Public Const CardType_ExtraCardType_211 As String = "ExtraCardType_211"
        Public Const CardType_ExtraCardType_212 As String = "ExtraCardType_212"
        Public Const CardType_ExtraCardType_213 As String = "ExtraCardType_213"
        Public Const CardType_ExtraCardType_214 As String = "ExtraCardType_214"
        Public Const CardType_ExtraCardType_215 As String = "ExtraCardType_215"
        Public Const CardType_ExtraCardType_216 As String = "ExtraCardType_216"
        Public Const CardType_ExtraCardType_217 As String = "ExtraCardType_217"
        Public Const CardType_ExtraCardType_218 As String = "ExtraCardType_218"
        Public Const CardType_ExtraCardType_219 As String = "ExtraCardType_219"
        Public Const CardType_ExtraCardType_220 As String = "ExtraCardType_220"
        Public Const CardType_ExtraCardType_221 As String = "ExtraCardType_221"
        Public Const CardType_ExtraCardType_222 As String = "ExtraCardType_222"
        Public Const CardType_ExtraCardType_223 As String = "ExtraCardType_223"
        Public Const CardType_ExtraCardType_224 As String = "ExtraCardType_224"
        Public Const CardType_ExtraCardType_225 As String = "ExtraCardType_225"
        Public Const CardType_ExtraCardType_226 As String = "ExtraCardType_226"
        Public Const CardType_ExtraCardType_227 As String = "ExtraCardType_227"
        Public Const CardType_ExtraCardType_228 As String = "ExtraCardType_228"
        Public Const CardType_ExtraCardType_229 As String = "ExtraCardType_229"
        Public Const CardType_ExtraCardType_230 As String = "ExtraCardType_230"
        Public Const CardType_ExtraCardType_231 As String = "ExtraCardType_231"
        Public Const CardType_ExtraCardType_232 As String = "ExtraCardType_232"
        Public Const CardType_ExtraCardType_233 As String = "ExtraCardType_233"
        Public Const CardType_ExtraCardType_234 As String = "ExtraCardType_234"
        Public Const CardType_ExtraCardType_235 As String = "ExtraCardType_235"
        Public Const CardType_ExtraCardType_236 As String = "ExtraCardType_236"
        Public Const CardType_ExtraCardType_237 As String = "ExtraCardType_237"
        Public Const CardType_ExtraCardType_238 As String = "ExtraCardType_238"
        Public Const CardType_ExtraCardType_239 As String = "ExtraCardType_239"
        Public Const CardType_ExtraCardType_240 As String = "ExtraCardType_240"
        Public Const CardType_ExtraCardType_241 As String = "ExtraCardType_241"
        Public Const CardType_ExtraCardType_242 As String = "ExtraCardType_242"
        Public Const CardType_ExtraCardType_243 As String = "ExtraCardType_243"
        Public Const CardType_ExtraCardType_244 As String = "ExtraCardType_244"
        Public Const CardType_ExtraCardType_245 As String = "ExtraCardType_245"
        Public Const CardType_ExtraCardType_246 As String = "ExtraCardType_246"
        Public Const CardType_ExtraCardType_247 As String = "ExtraCardType_247"
        Public Const CardType_ExtraCardType_248 As String = "ExtraCardType_248"
        Public Const CardType_ExtraCardType_249 As String = "ExtraCardType_249"
        Public Const CardType_ExtraCardType_250 As String = "ExtraCardType_250"
        Public Const CardType_ExtraCardType_251 As String = "ExtraCardType_251"
        Public Const CardType_ExtraCardType_252 As String = "ExtraCardType_252"
        Public Const CardType_ExtraCardType_253 As String = "ExtraCardType_253"
        Public Const CardType_ExtraCardType_254 As String = "ExtraCardType_254"
        Public Const CardType_ExtraCardType_255 As String = "ExtraCardType_255"

        ''' <summary>
        ''' カードタイプを取得設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardType() As String
            Get
                Return Me.myCardType
            End Get
            Set(ByVal Value As String)
                Me.myCardType = Value
            End Set
        End Property

        ''' <summary>
        ''' ExtraCardType(100-255)を取得設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExtraCardTypeName() As String
            Get
                ' ExtraCardTypeName is stored separately from CardType. Nothing in this class ties
                ' it to the ExtraCardType_ constants or checks that CardType holds one of them.
                Return Me.myExtraCardTypeName
            End Get
            Set(ByVal Value As String)
                Me.myExtraCardTypeName = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both values start empty, which matches no CardType_ constant, so a new object names
            ' no card type until CardType is set.
            myCardType = ""
            myExtraCardTypeName = ""
        End Sub

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableCardType
            ' Copies both values as they are, so an empty ExtraCardTypeName stays empty.
            Dim objInfo As New CEnableCardType

            With objInfo
                .CardType = Me.CardType
                .ExtraCardTypeName = Me.ExtraCardTypeName
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEnableCardType) As Boolean
            With objInfo
                ' The comparison is case-sensitive, so "felica" does not equal CardType_Felica.
                If Not Me.CardType.Equals(.CardType) Then
                    Return False
                End If

                If Not Me.ExtraCardTypeName.Equals(.ExtraCardTypeName) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
