' Holds user-authentication data for a middle server and per-track usage data as serializable
' value objects, each with a deep Copy and a field-by-field Equals overload. CMiddleServerInf owns
' a CMiddleServerList of controls and a CScreenInf, which in turn owns a link-button list and an
' authentication object. Copy and Equals walk this tree by delegating to each child's own Copy and
' Equals. CTrackInfo pairs a track's settings and counters with an edit flag that decides IsEntry,
' IsEdited, IsError and IsDeleted, and CTrackInfoCollection rolls those checks up over its items.
' CTrackInfo can also render itself as tab-separated text under a fixed shared header, and the
' collection takes part in copy and paste through ICopyPastable.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace UserAuth

    ''' <summary>
    ''' クラス情報
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.UserAuth")> _
    Public Class CMiddleServerInf


    '********************************************
    '*  フィールド
    '********************************************

#Region " フィールド "

        ''' <summary>言語</summary>
        Private myLanguage As String = ""
        ''' <summary>ミドルサーバーリスト</summary>
        Private myMiddleServerList As CMiddleServerList = New CMiddleServerList
        ''' <summary>スクリーン</summary>
        Private myScreenInf As CScreenInf = New CScreenInf

#End Region


    '********************************************
    '*  プロパティ
    '********************************************

#Region " プロパティ "

        ''' <summary>言語</summary>
        Public Property Language() As String
            Get
                ' Returns the stored reference; the field starts as an empty string, so it is not
                ' Nothing unless a caller assigns Nothing.
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        ''' <summary>ミドルサーバーリスト</summary>
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal Value As CMiddleServerList)
                ' Replaces the whole list object. Copy and Equals later call methods on it, so
                ' assigning Nothing makes both of them throw.
                myMiddleServerList = Value
            End Set
        End Property
        ''' <summary>スクリーン</summary>
        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                ' Replaces the screen object by reference. Copy and Equals dereference it, so it
                ' must stay non-Nothing.
                myScreenInf = Value
            End Set
        End Property

#End Region


    '********************************************
    '*  コンストラクタ
    '********************************************

#Region " コンストラクタ "

#End Region


    '********************************************
    '*  パブリックメソッド
    '********************************************

#Region " パブリックメソッド "

        ''' <summary>
        ''' オブジェクトの複製を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            Dim tmp As CMiddleServerInf
            ' Builds a fresh instance whose default children are then overwritten below, so the
            ' result shares no mutable child object with this one.
            tmp = New CMiddleServerInf
            With tmp
                ' Strings are immutable, so copying the reference is enough here; the two nested
                ' objects below need real copies.
                .Language = Language                        ' 言語
                ' Delegates to CMiddleServerList.Copy, which copies each control in turn, so
                ' editing the copy's list or its items leaves this object unchanged.
                .MiddleServerList = MiddleServerList.Copy()  ' ミドルサーバーリスト
                .ScreenInf = ScreenInf.Copy()    ' スクリーン
            End With

            Return tmp
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="ObjInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            ' objInfo must not be Nothing, because the With block reads its members straight away
            ' and would throw a NullReferenceException.
            With objInfo
                ' String.Equals on the instance is ordinal and case-sensitive, and it throws if
                ' this Language was set to Nothing.
                If Language.Equals(.Language) = False Then
                    Return False                ' 言語
                End If
                ' Calls the typed overload on CMiddleServerList, which checks count and then each
                ' item in order.
                If MiddleServerList.Equals(.MiddleServerList) = False Then
                    Return False                ' ミドルサーバーリスト
                End If
                If ScreenInf.Equals(.ScreenInf) = False Then
                    Return False                ' スクリーン
                End If
            End With
            ' Reached only when all three parts match; the first mismatch returns False without
            ' checking the rest.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' ミドルサーバーコントロールのコレクションクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase

    '********************************************
    '*  コンストラクタ
    '********************************************
#Region " コンストラクタ "

#End Region


    '********************************************
    '*  プロパティ
    '********************************************
#Region " プロパティ "

        ''' <summary>
        ''' メンバを返します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                ' CollectionBase.List is untyped, so the element is cast back; an index outside 0
                ' to Count-1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CMiddleServerControl)
            End Get
            Set(ByVal Value As CMiddleServerControl)
                ' Overwrites the slot at index in place; the count stays the same.
                List.Item(index) = Value
            End Set
        End Property

#End Region


    '********************************************
    '*  パブリックメソッド
    '********************************************
#Region " パブリックメソッド "

        ''' <summary>
        ''' メンバを追加します。
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            ' Returns the zero-based position where the control was appended, which equals the
            ' previous Count.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' メンバのインデックスを返します。
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            ' Searches with the element's Object.Equals, not the typed Equals overload, so whether
            ' it matches by reference or by content depends on the control class. Returns -1 when
            ' the control is absent.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' メンバを挿入します。
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            ' Shifts the item at index and everything after it up by one; index may equal Count to
            ' append.
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' メンバを削除します。
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CMiddleServerControl)
            ' Removes only the first matching occurrence. Under CollectionBase, a value that is
            ' not in the list throws an ArgumentException.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' メンバの存在を確認します。
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            ' Uses the same Object.Equals matching as IndexOf.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerList
            ' The copy starts empty and is filled in the same order, so indexes line up with the
            ' source.
            Dim tmp As CMiddleServerList = New CMiddleServerList

            For i As Integer = 0 To (Me.Count - 1)
                ' Each element must be non-Nothing, because its Copy is called with no check.
                tmp.Add(Item(i).Copy)
            Next
            Return tmp
        End Function
        ''' <summary>
        ''' Two lists are equal only when they hold the same number of items and each pair at the
        ''' same index is equal; order matters, so the same controls in another order compare
        ''' unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            ' Unlike the class-level Equals methods in this file, this one handles a Nothing
            ' argument by returning False instead of throwing.
            If objInfo Is Nothing Then
                Return False            'おかしい
            End If

            ' Checking the count first avoids an index error in the loop below and lets lists of
            ' different length fail quickly.
            If objInfo.Count <> Count Then
                Return False            '同じ個数ではない
            End If

            For i As Integer = 0 To (Count - 1)
                ' The comparison runs from the argument's item, so the argument's element type
                ' decides which Equals overload is used.
                If objInfo(i).Equals(Item(i)) = False Then
                    Return False            'アイテム違い
                End If
            Next
            ' Two empty lists reach this line and compare equal.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' スクリーン構成のデータを掴みます。
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.UserAuth")> _
    Public Class CScreenInf

    '********************************************
    '*  フィールド
    '********************************************

#Region "フィールド"

        ''' <summary>ID</summary>
        Private myID As String = ""
        ''' <summary>メッセージ</summary>
        Private myMessage As String = ""
        ''' <summary>タイプ</summary>
        Private myType As String = ""
        ''' <summary>リンクボタン</summary>
        Private myLinkButtonList As CLinkButtonList = New CLinkButtonList
        ''' <summary>パラメータ</summary>
        Private myAutheintication As CMiddleServerAuthentication = New CMiddleServerAuthentication

#End Region


    '********************************************
    '*  プロパティ
    '********************************************

#Region " プロパティ "

        ''' <summary>ID</summary>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                ' Plain setter with no validation. Equals later calls ID.Equals, so Nothing here
                ' makes comparison throw.
                myID = Value
            End Set
        End Property
        ''' <summary>メッセージ</summary>
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal Value As String)
                myMessage = Value
            End Set
        End Property
        ''' <summary>タイプ</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>リンクボタン</summary>
        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal Value As CLinkButtonList)
                ' Copy and Equals both dereference this list, so it must stay non-Nothing.
                myLinkButtonList = Value
            End Set
        End Property
        ''' <summary>認証パラメータ</summary>
        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal Value As CMiddleServerAuthentication)
                ' The property keeps the field's spelling, and that spelling also becomes the
                ' serialized element name, so renaming it changes the data format.
                myAutheintication = Value
            End Set
        End Property

#End Region


    '********************************************
    '*  コンストラクタ
    '********************************************

#Region " コンストラクタ "

#End Region


    '********************************************
    '*  パブリックメソッド
    '********************************************

#Region " パブリックメソッド "

        ''' <summary>
        ''' オブジェクトの複製を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            ' A new instance starts with empty strings and new child objects, and the With block
            ' then replaces every one of them.
            Dim tmp As CScreenInf = New CScreenInf
            With tmp
                .ID = ID                            ' ID
                .Message = Message                      ' メッセージ
                .Type = Type                            ' タイプ
                ' Both nested objects are copied through their own Copy methods, so the new screen
                ' shares no mutable child with this one.
                .LinkButtonList = LinkButtonList.Copy()    ' リンクボタン
                .Autheintication = Autheintication.Copy()    ' パラメータ
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="ObjInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
            ' objInfo must not be Nothing; the member reads inside the With block would throw
            ' before any comparison.
            With objInfo
                ' Each string comparison is ordinal and case-sensitive, so "ok" and "OK" count as
                ' different.
                If ID.Equals(.ID) = False Then
                    Return False                ' ID
                End If
                If Message.Equals(.Message) = False Then
                    Return False                ' メッセージ
                End If
                If Type.Equals(.Type) = False Then
                    Return False                ' タイプ
                End If
                ' Delegates to the nested types' own Equals, so how deep the comparison goes
                ' depends on those types.
                If LinkButtonList.Equals(.LinkButtonList) = False Then
                    Return False                ' リンクボタン
                End If
                If Autheintication.Equals(.Autheintication) = False Then
                    Return False                ' パラメータ
                End If
            End With
            ' The checks run in field order and stop at the first difference.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' トラックデータ用クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), _
         System.Xml.Serialization.XmlType(TypeName:="TrackInfo")> _
    Public Class CTrackInfo

    '*********************************************************************************
    '   変数定義
    '*********************************************************************************
#Region "変数定義"

        ''' <summary>トラックの設定情報</summary>
        Private myTrackSetting As CTrackSetting = New CTrackSetting
        ''' <summary>トラックのカウンタ情報</summary>
        Private myTrackCounter As CTrackCounter = New CTrackCounter
        ''' <summary>編集フラグ</summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>カウンタクリア実行の有無</summary>
        Private myExecuteCounterClear As String = False
        ''' <summary>表示対象かどうか判定します。
        ''' <para>＜TRUE＞表示対象</para>
        ''' <para>＜FALSE＞非表示</para></summary>
        Private myIsDisplay As Boolean = True

#End Region

    '*********************************************************************************
    '   プロパティ定義
    '*********************************************************************************
#Region "プロパティ定義"

        ''' <summary>トラックの設定情報</summary>
        Public Property TrackSetting() As CTrackSetting
            Get
                ' Returns the live settings object, so callers that edit it change this track
                ' directly.
                Return myTrackSetting
            End Get
            Set(ByVal Value As CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property
        ''' <summary>トラックのカウンタ情報</summary>
        Public Property TrackCounter() As CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal Value As CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property
        ''' <summary>編集フラグ</summary>
        Public Property EditFlag() As EEditFlag
            Get
                ' The flag starts as NotRegistered, and that value makes IsEntry, IsEdited,
                ' IsError and IsDeleted all return False.
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>カウンタクリア実行の有無</summary>
        Public Property ExecuteCounterClear() As String
            Get
                ' The value is text: the field's Boolean initial value False is converted by
                ' Visual Basic into the string "False". Code that reads it as a Boolean should use
                ' IsExecuteCounterClear.
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted here. IsExecuteCounterClear later converts it with CBool,
                ' which throws for text that is neither a Boolean word nor a number.
                myExecuteCounterClear = Value
            End Set
        End Property

#End Region

    '*********************************************************************************
    '   メソッド定義
    '*********************************************************************************
#Region "メソッド定義"

        ''' <summary>
        ''' オブジェクトの複製を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            ' The copy is built field by field, and the two nested objects are copied through
            ' their own Copy methods.
            Dim tmp As CTrackInfo = New CTrackInfo
            With tmp
                .TrackSetting = TrackSetting.Copy()
                .TrackCounter = TrackCounter.Copy()
                ' EditFlag is a value-type enum and IsDisplayValue a Boolean, so plain assignment
                ' copies them fully; the counter-clear text is an immutable string.
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                ' The display flag is carried over by Copy even though XML serialization skips it,
                ' so it survives copy and paste but not an XML round trip.
                .IsDisplayValue = IsDisplayValue
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="ObjInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' objInfo must not be Nothing, because its members are read with no check.
            With objInfo
                ' Only settings, counters and the counter-clear text decide equality; EditFlag and
                ' IsDisplayValue are not compared, so two tracks that differ only in edit state
                ' are equal.
                If TrackSetting.Equals(.TrackSetting) = False Then
                    Return False                ' トラックの設定情報
                End If
                If TrackCounter.Equals(.TrackCounter) = False Then
                    Return False                ' トラックのカウンタ情報
                End If
                ' This compares text, so "False" and "false" count as different even though both
                ' convert to the same Boolean.
                If ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
                    Return False            ' カウンタクリア実行の有無
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the nested objects in place through their own SetDefault instead of replacing
            ' them, so any outside reference to them sees the reset.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            ' False is converted to the string "False", the same value the field starts with.
            myExecuteCounterClear = False
            ' After this, every state predicate returns False, as it does for a newly built
            ' instance.
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' １レコード分のデータが「紐付けるもの」かどうか判定する
        ''' <para>＜True＞する</para>
        ''' <para>＜False＞しない</para>
        ''' </summary>
        ''' <returns>bool</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function IsEntry() As Boolean
            ' True for any flag that marks the record as linked: registered as it is, or modified,
            ' appended or deleted. NotRegistered and both error flags give False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 追加・削除・修正されたかを示す
        ''' <para>TRUE:追加・削除・修正されている</para>
        ''' <para>FALSE:追加・削除・修正されていない</para>
        ''' </summary>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function IsEdited() As Boolean
            ' Like IsEntry but without Registered, so a row loaded unchanged counts as an entry
            ' but not as edited.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 入力エラーの有無を判定する
        ''' <para>＜True＞有り</para>
        ''' <para>＜False＞無し</para>
        ''' </summary>
        ''' <returns>bool</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function IsError() As Boolean
            ' Both error kinds count here, so a duplicate error is also an input error.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 削除有無を判定する
        ''' <para>TRUE:削除されている</para>
        ''' <para>FALSE:削除されていない</para>
        ''' </summary>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function IsDeleted() As Boolean
            ' Only the Deleted flag qualifies. A deleted row still counts as an entry and as
            ' edited.
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 「紐付けるもの以外」のデータ又はエラーデータが存在するか判定する
        ''' <para>TRUE:存在する</para>
        ''' <para>FALSE:存在しない</para>
        ''' </summary>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function IsExist() As Boolean
            ' Or does not short-circuit, so both predicates run. With flags, only NotRegistered
            ' and any value outside the listed cases give False; for example, OnError gives True
            ' through IsError alone.
            IsExist = Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>
        ''' カウンタクリア実行の有無
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, so "True" or "False" convert, numeric text
                ' converts by zero or non-zero, and other text throws InvalidCastException.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so a value set here reads back
                ' unchanged through the getter and through ExecuteCounterClear.
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 表示対象かどうか判定します。
        ''' <para>＜TRUE＞表示対象</para>
        ''' <para>＜FALSE＞非表示</para>
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' Marked XmlIgnore and backed by a field that starts as True, so an object read
                ' back from XML always comes out displayed.
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property

#End Region

#Region "パッケージカラム"

        ''' <summary>
        ''' Column names shared by all tracks and filled once by the shared constructor before first
        ''' use; their order must match the field order written by GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            ' The first column is headed TrackNo but is filled from TrackSetting.TrackID in the
            ' record builder.
            m_PackageDataName.Add("TrackNo")
            m_PackageDataName.Add("TrackType")
            m_PackageDataName.Add("TrackName")
            m_PackageDataName.Add("TrackInfo")
            m_PackageDataName.Add("TrackPassword")

            m_PackageDataName.Add("TotalPrintLimitOn")
            m_PackageDataName.Add("TotalPrintLimit")

            m_PackageDataName.Add("BoxNumberLimitOn")
            m_PackageDataName.Add("BoxNumberLimit")

            m_PackageDataName.Add("BwPrintLimitOn")
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")

            m_PackageDataName.Add("ColorPrintLimitOn")
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")

            ' Sixteen names in total, which is also the number of values that GetPackageDataRecord
            ' writes per row.
            m_PackageDataName.Add("ColorSend")
        End Sub

        Public Shared Function GetPackageHeader() As String
            Dim Buf As System.Text.StringBuilder = New System.Text.StringBuilder
            'ヘッダの生成
            For i As Integer = 0 To m_PackageDataName.Count - 2
                Buf.Append(m_PackageDataName(i) + ControlChars.Tab)
            Next
            ' Written separately so the last column has no tab after it; this needs at least one
            ' name, which the shared constructor ensures.
            Buf.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return Buf.ToString
        End Function

        Public Function GetPackageDataRecord() As String
            ' Builds one row in the same column order as GetPackageHeader, using tabs between
            ' values and no tab after the last.
            Dim Buf As System.Text.StringBuilder = New System.Text.StringBuilder

            ' The + operator joins text here, so each value must convert to a string. A tab inside
            ' a value would shift every later column in the row.
            Buf.Append(Me.TrackSetting.TrackID + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.TrackType + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.TrackName + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.TrackInfo + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.TrackPassword + ControlChars.Tab)

            ' Two values per limit group, the switch and then the amount, matching the header
            ' pairs that end in LimitOn and Limit.
            Buf.Append(Me.TrackSetting.TotalPrint.LimitOn + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.TotalPrint.Limit + ControlChars.Tab)

            Buf.Append(Me.TrackSetting.BoxNumberLimit.LimitOn + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.BoxNumberLimit.Limit + ControlChars.Tab)

            ' The black-and-white and colour groups each write three values, switch, printed
            ' amount and limit, matching the three headers for each group.
            Buf.Append(Me.TrackSetting.BwPrint.LimitOn + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.BwPrint.Print + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.BwPrint.Limit + ControlChars.Tab)

            Buf.Append(Me.TrackSetting.ColorPrint.LimitOn + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.ColorPrint.Print + ControlChars.Tab)
            Buf.Append(Me.TrackSetting.ColorPrint.Limit + ControlChars.Tab)

            ' The last value has no tab after it, which keeps the row's column count equal to the
            ' header's sixteen.
            Buf.Append(Me.TrackSetting.ColorSend.Send)

            Return Buf.ToString
        End Function

#End Region


    End Class

    ''' <summary>
    ''' トラックデータの編集を行うクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements bt.psa.v2.DataObject.ICopyPastable

    '********************************************
    '*  コンストラクタ
    '********************************************
#Region " コンストラクタ "

#End Region


    '********************************************
    '*  プロパティ
    '********************************************
#Region " プロパティ "

        ''' <summary>
        ''' アイテムへのアクセス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' Casts the untyped CollectionBase entry back to CTrackInfo; an index outside 0 to
                ' Count-1 throws.
                Return CType(List(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List.Item(index) = Value
            End Set
        End Property

#End Region


    '********************************************
    '*  パブリックメソッド
    '********************************************
#Region " パブリックメソッド "

        ''' <summary>
        ''' アイテムの追加
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置(値の位置ではないので注意)</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' The return value is the slot position, which equals the Count before the add.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' 位置の取得
        ''' </summary>
        ''' <param name="value">探すオブジェクト</param>
        ''' <returns>帰ってくる位置</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            ' Matches through CTrackInfo's Object.Equals, which the class does not override here,
            ' so it finds the same instance rather than an equal copy.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' アイテムの挿入
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">オブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' オブジェクトの削除
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTrackInfo)
            ' Removes only the first occurrence of that instance. A track that is not in the list
            ' makes CollectionBase throw ArgumentException.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' オブジェクトが含まれているかどうか
        ''' </summary>
        ''' <param name="value">探すオブジェクト</param>
        ''' <returns>True:含まれる</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            ' Matches by instance, like IndexOf, so a copy of a contained track is not found.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection
            Dim tmp As CTrackInfoCollection = New CTrackInfoCollection

            For i As Integer = 0 To (Me.Count - 1)
                ' Each track is copied in full, so pasting or editing the result does not touch
                ' the source tracks. Every slot must hold a non-Nothing item.
                tmp.Add(Item(i).Copy)
            Next
            Return tmp
        End Function
        ''' <summary>
        ''' Equal only with the same count and, at each index, tracks that are equal under
        ''' CTrackInfo.Equals, which ignores EditFlag and the display flag.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False            'おかしい
            End If

            If objInfo.Count <> Count Then
                Return False            '同じ個数ではない
            End If

            For i As Integer = 0 To (Count - 1)
                ' Both sides are CTrackInfo, so this binds to the typed overload rather than to
                ' Object.Equals.
                If objInfo(i).Equals(Item(i)) = False Then
                    Return False            'アイテム違い
                End If
            Next
            ' Two empty collections compare equal.
            Return True
        End Function


        ''' <summary>
        ''' TrackIDをキーとする検索を行います。
        ''' <para>合致するデータが無い場合Nothingを返します。</para>
        ''' <para>２つ以上ある場合不定です。</para>
        ''' </summary>
        ''' <param name="TrackID">TrackNo</param>
        ''' <returns>ItemData</returns>
        ''' <remarks>パフォーマンスを考慮して</remarks>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                For index As Integer = 0 To Me.Count - 1
                    ' IDs that do not parse as an Int32 are skipped. A
                    ' numeric match ignores formatting, so "007" is found for 7. The first match
                    ' in list order wins.
                    Dim parsedID As Integer
                    If Integer.TryParse(Me(index).TrackSetting.TrackID, parsedID) Then
                        If parsedID = TrackID Then
                            Return Me(index)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' TrackNameをキーとする検索を行います。
        ''' <para>合致するデータが無い場合Nothingを返します。</para>
        ''' <para>２つ以上ある場合不定です。</para>
        ''' </summary>
        ''' <param name="TrackName">TrackName</param>
        ''' <returns>ItemData</returns>
        ''' <remarks>パフォーマンスを考慮して</remarks>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing and the empty string are both rejected before the search, so a track
                ' with an empty name is never returned.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then Return Nothing

                For index As Integer = 0 To Me.Count - 1
                    ' Ordinal, case-sensitive match on the name; the first match in list order is
                    ' returned.
                    If TrackName.Equals(Me(index).TrackSetting.TrackName) Then
                        Return Me(index)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 登録順を見ながら 1 のインクリメントを返す
        ''' </summary>
        ''' <returns>Int32</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' This local hides the inherited Count, so the loop bound below uses Me.Count to reach
            ' the collection size.
            Dim Count As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                ' Only Registered counts. Modified, Appended and Deleted tracks are skipped even
                ' though IsEntry treats them as entries; for example, flags Registered, Modified,
                ' Registered give 2.
                If Me(index).EditFlag = EEditFlag.Registered Then
                    Count += 1
                End If
            Next
            Return Count
        End Function

        ''' <summary>
        ''' エラーデータが存在するか
        ''' <para>TRUE:存在する</para>
        ''' <para>FALSE:存在しない</para>
        ''' </summary>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function IsError() As Boolean
            ' Stops at the first item in error, so an empty collection gives False.
            For index As Integer = 0 To Me.Count - 1
                If Me(index).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 修正有無を判定する
        ''' <para>TRUE:追加・削除・修正されている</para>
        ''' <para>FALSE:追加・削除・修正されていない</para>
        ''' </summary>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Function IsEdited() As Boolean
            ' True as soon as any item is modified, appended or deleted; items that are only
            ' Registered do not count.
            For index As Integer = 0 To Me.Count - 1
                If Me(index).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' データバージョンの識別子の検索
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' A fixed tag naming this data version, which the paste side can check before
            ' accepting the data.
            Return "DataObjectV40"
        End Function

        ''' <summary>
        ''' オブジェクトの複製を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements bt.psa.v2.DataObject.ICopyPastable.Clone
            ' Clone is the deep Copy typed as Object, so pasted data is independent of the source.
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Only the type is recorded and no item data is added to info.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Reports the number of tracks, including deleted or unregistered ones.
            Return Me.Count
        End Function

#End Region

    End Class

End Namespace
