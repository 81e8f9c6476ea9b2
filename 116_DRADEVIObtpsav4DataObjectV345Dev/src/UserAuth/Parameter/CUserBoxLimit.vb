' Defines per-user restriction settings that travel to and from XML as strings: a user-box count
' limit, send permission with a sheet limit, colour send permission, and a tree of function
' restrictions. CUserReferLicence holds a level setting and a group setting, and the group setting
' holds a CUserReferGroupCollection of CUserReferLicenceGroup entries, so Copy, Equals and
' SetDefault each call down through these layers. Each class keeps raw strings for serialization
' and adds XmlIgnore Boolean or Integer properties that convert them. The On/Off classes treat
' anything but "Off" as on, while the send classes parse "True"/"False" text with CBool.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter


#Region " Class CUserBoxLimit "
    ''' <summary>e-filing権限詳細権限設定</summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="UserBoxLimit")> _
    Public Class CUserBoxLimit
        ''' <summary>
        ''' Both fields hold text exactly as serialized; the constructor and SetDefault put "Off"
        ''' and "0" here, and IsLimitOn and LimitValue are the typed views over them.
        ''' </summary>
        Private myLimitOn As String    'LimitOn
        Private myLimit As String      'Limit

#Region " プロパティ "


        ''' <summary>ユーザーBOX数制限 使用/未使用</summary>
        ''' <remarks></remarks>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property


        ''' <summary>ユーザーBOX数制限 数量</summary>
        ''' <remarks></remarks>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property


#End Region

#Region "Constructor"
        ''' <summary>
        ''' データオブジェクトInfo
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub
#End Region


#Region "ユーティリティ == Wildcard用 =="

        ''' <summary>シャローコピー</summary>
        ''' <returns>コピー分</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserBoxLimit

            Dim objInfo As New CUserBoxLimit
            With objInfo
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With

            Return objInfo

        End Function

        ''' <summary>プロパティ一覧一致判定</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>すべてのプロパティ一致の場合True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserBoxLimit) As Boolean

            With objInfo

                ' LimitOn is compared ignoring case, so "On" matches "on"; objInfo and both
                ' LimitOn strings must be non-Nothing.
                If Not Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) Then
                    Return False
                End If
                ' Limit matters only when this instance's limit is on: "Off"/"5" equals "Off"/"9",
                ' while "On"/"5" and "On"/"7" differ.
                If ((Me.IsLimitOn) AndAlso (Not Me.Limit.Equals(.Limit))) Then
                    Return False
                End If


            End With

            Return True

        End Function

        ''' <summary>デフォルト設定</summary>
        ''' <remarks></remarks>
        Sub SetDefault()
            ' This restores the same values the constructor sets, so a defaulted object compares
            ' Equal to a new one.
            myLimitOn = "Off"
            myLimit = "0"
        End Sub


        ''' <summary>ユーザーBOX数制限が有効かどうか</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean

            Get
                ' Any text other than "Off", including "" or "On", reads as True; the setter
                ' itself writes only "On" or "Off".
                If Me.myLimitOn = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    'True==On
                    myLimitOn = "On"
                Else
                    myLimitOn = "Off"
                End If
            End Set
        End Property


        ''' <summary>ユーザーBOX数制限の数量</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property LimitValue() As Integer

            Get
                ' Non-numeric text such as "" or "abc" reads as 0; numeric text goes through CInt,
                ' which rounds half to even ("2.5" gives 2, "3.5" gives 4) and throws
                ' OverflowException outside the Integer range.
                If IsNumeric(myLimit) = False Then
                    Return 0
                Else
                    Return CInt(myLimit)
                End If
            End Get
            Set(ByVal Value As Integer)
                ' CStr writes plain digits, for example 12 becomes "12", and Equals then compares
                ' that as text.
                myLimit = CStr(Value)
            End Set
        End Property


#End Region
    End Class
#End Region

#Region " Class CUserBwSend "
    ''' <summary>送信可否制限</summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV345.Device.UserAuth.Parameter")> _
    Public Class CUserBwSend
        ''' <summary>
        ''' Send and LimitOn hold Boolean text ("True"/"False") rather than On/Off, and Limit
        ''' defaults to ""; IsSend and IsLimitOn parse the first two with CBool.
        ''' </summary>
        Private mySend As String       'Send
        Private myLimitOn As String    'LimitOn
        Private myLimit As String      'Limit

#Region " プロパティ "


        ''' <summary>送信実行</summary>
        ''' <remarks></remarks>
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property


        ''' <summary>枚数制限設定</summary>
        ''' <remarks></remarks>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property


        ''' <summary>制限枚数数</summary>
        ''' <remarks></remarks>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property


#End Region

#Region "Constructor"
        ''' <summary>
        ''' データオブジェクトInfo
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            mySend = "False"
            myLimitOn = "False"
            myLimit = ""
        End Sub
#End Region


#Region "ユーティリティ == Wildcard用 =="

        ''' <summary>シャローコピー</summary>
        ''' <returns>コピー分</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserBwSend

            Dim objInfo As New CUserBwSend
            With objInfo
                .Send = Me.Send
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With

            Return objInfo

        End Function

        ''' <summary>プロパティ一覧一致判定</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>すべてのプロパティ一致の場合True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserBwSend) As Boolean

            With objInfo

                ' Unlike CUserBoxLimit and CUserColorSend, all three fields are compared
                ' case-sensitively, so "True" and "true" count as different; objInfo and every
                ' field must be non-Nothing.
                If Not Me.Send.Equals(.Send) Then
                    Return False
                End If
                If Not Me.LimitOn.Equals(.LimitOn) Then
                    Return False
                End If
                If Not Me.Limit.Equals(.Limit) Then
                    Return False
                End If


            End With

            Return True

        End Function

        ''' <summary>デフォルト設定</summary>
        ''' <remarks></remarks>
        Sub SetDefault()
            ' CStr(False) yields "False", the same text the constructor stores, so a defaulted
            ' instance and a new one compare Equal.
            mySend = CStr(False)
            myLimitOn = CStr(False)
            myLimit = ""
        End Sub


        ''' <summary>プロパティ送信実行</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean

            Get
                ' CBool accepts "True"/"False" in any case and numeric text (zero is False), but
                ' any other text, including "", throws InvalidCastException.
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                ' This writes "True" or "False", the same form the constructor and SetDefault use,
                ' so Equals can match it exactly.
                mySend = CStr(Value)
            End Set
        End Property


        ''' <summary>真偽枚数制限設定</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean

            Get
                ' Same conversion rules as IsSend; Limit has no typed view here and is kept as
                ' stored.
                Return CBool(myLimitOn)
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = CStr(Value)
            End Set
        End Property

#End Region

    End Class

#End Region

#Region " Class CUserColorSend "
    ''' <summary>送信可否制限(カラー) </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="UserColorSend")> _
    Public Class CUserColorSend
        ''' <summary>
        ''' A single Boolean-text field that defaults to "False" and is read through IsSend with
        ''' CBool.
        ''' </summary>
        Private mySend As String       'Send

#Region " プロパティ "


        ''' <summary>送信実行</summary>
        ''' <remarks></remarks>
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property


#End Region

#Region "Constructor"
        ''' <summary>
        ''' データオブジェクトInfo
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            mySend = "False"
        End Sub
#End Region


#Region "ユーティリティ == Wildcard用 =="

        ''' <summary>シャローコピー</summary>
        ''' <returns>コピー分</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserColorSend

            Dim objInfo As New CUserColorSend
            With objInfo
                .Send = Me.Send
            End With

            Return objInfo

        End Function

        ''' <summary>プロパティ一覧一致判定</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>すべてのプロパティ一致の場合True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserColorSend) As Boolean

            With objInfo

                ' Send is compared ignoring case, so "True" and "true" match; objInfo and both
                ' Send strings must be non-Nothing.
                If Not Me.Send.ToLower.Equals(.Send.ToLower) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>デフォルト設定</summary>
        ''' <remarks></remarks>
        Sub SetDefault()
            mySend = CStr(False)
        End Sub


        ''' <summary>プロパティ送信実行</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean

            Get
                ' CBool accepts "true" as well as "True", but text that is neither Boolean nor
                ' numeric throws InvalidCastException.
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                mySend = CStr(Value)
            End Set
        End Property


#End Region

    End Class

#End Region

#Region " Class CUserReferGroupCollection "
    ''' <summary>
    ''' グループリスト 機能制限設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="ReferGroupList")> _
    Public Class CUserReferGroupCollection
        Inherits System.Collections.CollectionBase

#Region " 定数 "

        ''' <summary>
        ''' デフォルト機能キー数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const MAX_COUNT As Integer = 20

#End Region

#Region " コンストラクタ / Copy / Equal "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' データオブジェクトArray
        ''' </summary>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CUserReferLicenceGroup
            Get
                ' List is the IList supplied by CollectionBase; the cast expects every stored item
                ' to be a CUserReferLicenceGroup, and an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CUserReferLicenceGroup)
            End Get
            Set(ByVal Value As CUserReferLicenceGroup)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 配列への追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CUserReferLicenceGroup) As Integer
            ' Returns the new item's index, which is the Count before adding; CollectionBase
            ' rejects Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 配列のIndexの取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CUserReferLicenceGroup) As Integer
            ' IndexOf, Contains and Remove match entries by object identity, because
            ' CUserReferLicenceGroup's field-wise Equals takes its own type and does not override
            ' Object.Equals, so a Copy of an entry is not found.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 配列への挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserReferLicenceGroup)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 配列からの削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CUserReferLicenceGroup)
            ' CollectionBase throws ArgumentException when the given object is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 配列に格納されているかどうか
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CUserReferLicenceGroup) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' シャローコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferGroupCollection
            ' Builds a new list from element copies made by CUserReferLicenceGroup.Copy, in the
            ' same order, so changing an entry in the copy leaves the original's entry unchanged.
            Dim objInfo As New CUserReferGroupCollection
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' 同一性
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean
            '引数がNothingならFalse
            If objInfo Is Nothing Then Return False

            ' Lists of different length are unequal at once; otherwise entries are compared
            ' pairwise by position with the field-wise Equals, so the same entries in a different
            ' order compare unequal.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

#Region " 初期化 "

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Appends MAX_COUNT (20) default entries without clearing first, so the list ends with
            ' 20 entries only if it started empty, and a second call leaves 40; every entry gets
            ' ReferGroupNo "1".
            For i As Integer = 1 To MAX_COUNT
                Dim objInfo As New CUserReferLicenceGroup
                objInfo.SetDefault()
                Me.Add(objInfo)
            Next
        End Sub

#End Region

#Region " その他(取得) "

        ''' <summary>
        ''' Index指定によるグループリスト取得 
        ''' </summary>
        ''' <param name="_Index"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CUserReferLicenceGroup

            ' Linear search on ReferGroupNo as text, where the first match wins and Nothing means
            ' no match; after SetDefault every entry holds "1", so "1" returns the first entry and
            ' "2" returns Nothing until numbers are assigned.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).ReferGroupNo = _Index Then
                    Return Me(i)
                End If
            Next
            Return Nothing

        End Function

#End Region
    End Class
#End Region

#Region " Class CUserReferGroupSetting "
    ''' <summary>
    ''' グループ 機能制限設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="ReferGroupSetting")> _
    Public Class CUserReferGroupSetting


#Region " 定数 "

        ''' <summary>
        ''' デフォルト機能キー数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const MAX_COUNT As Integer = 20

#End Region

#Region " メンバー変数 "
        ''' <summary>
        ''' Holds "On"/"Off" text plus the group list; the constructor leaves the list empty, and
        ''' only SetDefault fills it.
        ''' </summary>
        Private myEnableReferGroup As String        '機能設定情報[可否制限]
        Private myReferGroupList As CUserReferGroupCollection   '機能設定情報[可否制限]グループリスト

#End Region

#Region " コンストラクタ / Copy / Equal プロパティ "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            myEnableReferGroup = "Off"
            myReferGroupList = New CUserReferGroupCollection

        End Sub


        ''' <summary>機能制限[可否制限] 使用/未使用</summary>
        ''' <remarks></remarks>
        Public Property EnableReferGroup() As String
            Get
                Return myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                myEnableReferGroup = Value
            End Set
        End Property

        ''' <summary>機能制限[可否制限] グループリスト</summary>
        ''' <remarks></remarks>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                myReferGroupList = Value
            End Set
        End Property


        ''' <summary>
        ''' シャローコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferGroupSetting
            Dim objInfo As New CUserReferGroupSetting
            With objInfo
                .EnableReferGroup = Me.EnableReferGroup
                ' The list is rebuilt through the collection's Copy, so the copy owns separate
                ' entries.
                .ReferGroupList = Me.ReferGroupList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同一性
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            With objInfo
                ' EnableReferGroup is compared case-sensitively, unlike CUserBoxLimit.LimitOn; a
                ' Nothing ReferGroupList on objInfo makes the collection's Equals return False,
                ' while one on this instance raises NullReferenceException.
                If Not Me.EnableReferGroup.Equals(.EnableReferGroup) Then
                    Return False
                End If
                If Not Me.ReferGroupList.Equals(.ReferGroupList) Then
                    Return False
                End If
            End With

            Return True
        End Function


#End Region

#Region " 初期化 "

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Sub SetDefault()

            myEnableReferGroup = "Off"
            ' This delegates to the collection's SetDefault, which appends, so calling it twice
            ' leaves 40 groups; it acts on whichever list ReferGroupList currently holds.
            myReferGroupList.SetDefault()

        End Sub


#End Region

#Region " プロパティ "

        ''' <summary>機能制限[可否制限] 使用/未使用</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                If Me.myEnableReferGroup = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    'True==On
                    myEnableReferGroup = "On"
                Else
                    myEnableReferGroup = "Off"
                End If
            End Set
        End Property

#End Region

    End Class
#End Region

#Region " Class CUserReferLevelSetting "
    ''' <summary>
    ''' レベル 機能制限設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="ReferLevelSetting")> _
    Public Class CUserReferLevelSetting
        Private myEnableReferLevel As String        '機能設定情報[レベル]
        Private myReferLevel As String              '機能設定情報[レベル]

#Region " コンストラクタ / Copy / Equal プロパティ "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' A new instance starts enabled ("On") while SetDefault writes "Off", so a freshly
            ' built object and a defaulted one do not compare Equal.
            myEnableReferLevel = "On"
            myReferLevel = "0"

        End Sub


        ''' <summary>機能制限[レベル] 使用/未使用</summary>
        ''' <remarks></remarks>
        Public Property EnableReferLevel() As String
            Get
                Return myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                myEnableReferLevel = Value
            End Set
        End Property

        ''' <summary>機能制限[レベル] レベル数値</summary>
        ''' <remarks></remarks>
        Public Property ReferLevel() As String
            Get
                Return myReferLevel
            End Get
            Set(ByVal Value As String)
                myReferLevel = Value
            End Set
        End Property


        ''' <summary>
        ''' シャローコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferLevelSetting
            Dim objInfo As New CUserReferLevelSetting
            With objInfo
                .EnableReferLevel = Me.EnableReferLevel
                .ReferLevel = Me.ReferLevel
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同一性
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            With objInfo
                ' Both strings are compared exactly and case-sensitively; ReferLevel is compared
                ' as text, so "0" and "00" differ.
                If Not Me.EnableReferLevel.Equals(.EnableReferLevel) Then
                    Return False
                End If
                If Not Me.ReferLevel.Equals(.ReferLevel) Then
                    Return False
                End If
            End With

            Return True
        End Function


#End Region

#Region " 初期化 "

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Sub SetDefault()

            myEnableReferLevel = "Off"
            myReferLevel = "0"

        End Sub


#End Region

#Region " プロパティ "

        ''' <summary>機能制限[レベル] 使用/未使用</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Any value other than "Off" counts as enabled, so the constructor's "On" reads
                ' True and SetDefault's "Off" reads False.
                If Me.myEnableReferLevel = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    'True==On
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property

#End Region

    End Class
#End Region

#Region " Class CUserReferLicence "

    ''' <summary>機能制限</summary>
    ''' <remarks></remarks>
    Public Class CUserReferLicence

        ''' <summary>
        ''' This is the root of the function-restriction tree: both parts are created in the
        ''' constructor and every method here passes straight through to them, so neither may be set
        ''' to Nothing before Copy, Equals or SetDefault is called.
        ''' </summary>
        Private myReferLevelSetting As CUserReferLevelSetting
        Private myReferGroupSetting As CUserReferGroupSetting


#Region " コンストラクタ / Copy / Equal プロパティ & 初期化 "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        ''' <summary>機能制限[レベル]</summary>
        ''' <remarks></remarks>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>機能制限[可否制限]</summary>
        ''' <remarks></remarks>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                myReferGroupSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' シャローコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferLicence
            Dim objInfo As New CUserReferLicence
            With objInfo
                ' Each part is copied with its own Copy, so the group list inside is rebuilt too
                ' and the copy shares no mutable part with this object.
                .ReferLevelSetting = Me.ReferLevelSetting.Copy
                .ReferGroupSetting = Me.ReferGroupSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同一性
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            With objInfo
                ' The level setting is checked before the group setting, and the first mismatch
                ' returns False.
                If Not Me.ReferLevelSetting.Equals(.ReferLevelSetting) Then
                    Return False
                End If
                If Not Me.ReferGroupSetting.Equals(.ReferGroupSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Sub SetDefault()
            ' Sets the level to "Off"/"0" and appends 20 default groups to the current list, with
            ' the same repeat-call effect as the collection's SetDefault.
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub


#End Region


    End Class

#End Region

#Region " Class CUserReferLicenceGroup "

    ''' <summary>
    ''' One entry of the group list, holding a group number and an On/Off flag as text; the
    ''' constructor and SetDefault give "1"/"Off", and GetItemByIndex looks entries up by
    ''' ReferGroupNo.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup
        Private myReferGroupNo As String            'Index
        Private myEnable As String                  'Enable

#Region " コンストラクタ / Copy / Equal プロパティ & 初期化 "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            myReferGroupNo = "1"
            myEnable = "Off"

        End Sub

        ''' <summary>機能制限[可否制限] グループ情報 グループNO</summary>
        ''' <remarks></remarks>
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>機能制限[可否制限] グループ情報 使用有無</summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' シャローコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferLicenceGroup
            Dim objInfo As New CUserReferLicenceGroup
            With objInfo
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同一性
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                ' Both strings are compared exactly and case-sensitively; this is the Equals the
                ' collection uses pairwise, not the identity match used by IndexOf, Contains and
                ' Remove.
                If Not Me.ReferGroupNo.Equals(.ReferGroupNo) Then
                    Return False
                End If
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Sub SetDefault()

            myReferGroupNo = "1"
            myEnable = "Off"

        End Sub


#End Region

#Region " プロパティ "


        ''' <summary>機能制限[可否制限] グループ情報 使用/未使用</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean

            Get
                ' Anything other than "Off" reads as enabled; the setter writes only "On" or
                ' "Off".
                If Me.myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    'True==On
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

#End Region

    End Class

#End Region
End Namespace
