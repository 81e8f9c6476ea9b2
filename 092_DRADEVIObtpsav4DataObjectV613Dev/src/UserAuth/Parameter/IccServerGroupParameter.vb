' Holds IC card server group settings, the settings of each server in a group, and an IP address
' range filter, all as string-valued objects shaped for XmlSerializer, with typed lists built on
' CollectionBase. Copy on each item builds a fresh default instance and overwrites every property,
' taking nested settings through their own Copy methods. The typed Equals overloads compare
' settings field by field and stop at the first difference; the group and server versions leave
' the edit state out. An EEditFlag value on each group and server item drives IsEntry, IsEdited,
' IsError, IsDeleted and IsExist, and the list types answer IsError and IsEdited by asking their
' elements in index order. Boolean views such as IsEntryInfo, IsSslOn and IsIPFilterAllow carry
' XmlIgnore, so only the string forms are serialized.
Imports System.Xml.Serialization         'XmlTypeAttribute, XmlIgnoreAttribute
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter          'CVerificationStrength
Namespace UserAuth.Parameter

    ''' <summary>
    ''' サーバーグループ情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlTypeAttribute(TypeName:="IccServerGroupInfo")>
    Public Class CIccServerGroupInfo
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '// 初期化
            myIndex = "0"
            ' Entry holds a Boolean as text, which IsEntryInfo converts back, so the default is
            ' the text "False" rather than an empty string, which that conversion could not read;
            ' Index starts as "0" just above.
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            ' ServerSelect2 defaults to "0" while ServerSelect1 defaults to an empty string;
            ' Equals compares both as exact text, so a value that means the same thing but is
            ' written differently makes two items unequal.
            myServerSelect2 = "0"
            ' Only the two constants declared below this property are recognised by
            ' GetServerGroupConnectSettingType; the constructor and SetDefault both start from
            ' RoundRobinEnable.
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            ' Both nested settings objects are created here because Copy and Equals call members
            ' on them without checking for Nothing; a freshly built object can therefore be copied
            ' and compared at once.
            myServerReconnectSetting = New CServerReconnectSetting
            myCardInformationWriteSetting = New CCardInformationWriteSetting
            ' Set through the property rather than the field, but the setter only stores the
            ' value, so the effect is the same as assigning myCardSearchAttribute directly.
            Me.CardSearchAttribute = CardSearchAttribute_CapitalAndSmall
            Me.SynchronizedServer = "0"

            ' NotRegistered is none of the cases listed in IsEntry, IsEdited, IsError or
            ' IsDeleted, so a new object returns False from every one of them, and from IsExist as
            ' well.
            myEditFlag = EEditFlag.NotRegistered
        End Sub
#End Region

#Region "Field Member/Property"

        ''' <summary>
        ''' サーバーグループ番号情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myIndex As String
        ''' <summary>
        ''' Index is kept as text: Equals compares it character by character, while IsDefault parses
        ''' it as a number, so "01" and "1" differ under Equals but both match a default number of
        ''' 1.
        ''' </summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' 登録状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myEntry As String
        ''' <summary>
        ''' Equals compares Entry after ToUpper, so "true" and "True" count as equal; IsEntryInfo
        ''' reads and writes the same field as a Boolean.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal value As String)
                Me.myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' サーバーグループ名情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myServerGroupName As String
        Public Property ServerGroupName() As String
            Get
                Return Me.myServerGroupName
            End Get
            Set(ByVal value As String)
                Me.myServerGroupName = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー選択1情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myServerSelect1 As String
        Public Property ServerSelect1() As String
            Get
                Return Me.myServerSelect1
            End Get
            Set(ByVal value As String)
                Me.myServerSelect1 = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー選択2情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myServerSelect2 As String
        Public Property ServerSelect2() As String
            Get
                Return Me.myServerSelect2
            End Get
            Set(ByVal value As String)
                Me.myServerSelect2 = value
            End Set
        End Property

        ''' <summary>
        ''' サーバーグループ接続方法
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myServerGroupConnectSetting As String
        ''' <summary>
        ''' Stored as the raw string so XmlSerializer writes it unchanged;
        ''' GetServerGroupConnectSettingType gives the enum view of this value.
        ''' </summary>
        Public Property ServerGroupConnectSetting() As String
            Get
                Return Me.myServerGroupConnectSetting
            End Get
            Set(ByVal value As String)
                Me.myServerGroupConnectSetting = value
            End Set
        End Property
        ''' <summary>
        ''' The two texts GetServerGroupConnectSettingType maps to enum members; because they are
        ''' Const members, XmlSerializer does not write them out with the object.
        ''' </summary>
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"

        ''' <summary>
        ''' サーバー再接続設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myServerReconnectSetting As CServerReconnectSetting
        ''' <summary>
        ''' The setter accepts Nothing, but Copy and Equals both call into this object, so it must
        ''' hold an instance before either method runs.
        ''' </summary>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return Me.myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                Me.myServerReconnectSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 編集状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' EditFlag is serialized and carried over by Copy, but Equals never looks at it; it is
        ''' read only by the IsEntry, IsEdited, IsError, IsDeleted and IsExist checks.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' ICカード情報書き込み設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myCardInformationWriteSetting As CCardInformationWriteSetting
        ''' <summary>
        ''' Like ServerReconnectSetting, this must not be Nothing when Copy or Equals runs, since
        ''' both call methods on it directly.
        ''' </summary>
        Public Property CardInformationWriteSetting() As CCardInformationWriteSetting
            Get
                Return Me.myCardInformationWriteSetting
            End Get
            Set(ByVal value As CCardInformationWriteSetting)
                Me.myCardInformationWriteSetting = value
            End Set
        End Property

        ''' <summary>
        ''' カード検索属性情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myCardSearchAttribute As String
        Public Property CardSearchAttribute() As String
            Get
                Return Me.myCardSearchAttribute
            End Get
            Set(ByVal value As String)
                Me.myCardSearchAttribute = value
            End Set
        End Property
        ''' <summary>
        ''' Allowed texts for CardSearchAttribute; the constructor and SetDefault pick
        ''' CapitalAndSmall, and Equals compares the stored text exactly.
        ''' </summary>
        Public Const CardSearchAttribute_CapitalAndSmall As String = "CapitalAndSmall"
        Public Const CardSearchAttribute_CapitalLetter As String = "CapitalLetter"
        Public Const CardSearchAttribute_SmallLetter As String = "SmallLetter"

        ''' <summary>
        ''' 同期先サーバー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySynchronizedServer As String
        ''' <summary>
        ''' Defaults to the text "0" and is compared as exact text by Equals.
        ''' </summary>
        Public Property SynchronizedServer() As String
            Get
                Return Me.mySynchronizedServer
            End Get
            Set(ByVal value As String)
                Me.mySynchronizedServer = value
            End Set
        End Property
#End Region

#Region "Public Function"

        ''' <summary>
        ''' オブジェクトコピー
        ''' </summary>
        ''' <returns>オブジェクトのコピーを返します</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccServerGroupInfo
            ' The new instance first receives constructor defaults, then every property below
            ' overwrites them, EditFlag included, so the result equals the source under Equals and
            ' reports the same edit state.
            Dim objInfo As New CIccServerGroupInfo()
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerGroupName = Me.ServerGroupName
                .ServerSelect1 = Me.ServerSelect1
                .ServerSelect2 = Me.ServerSelect2
                .ServerGroupConnectSetting = Me.ServerGroupConnectSetting
                ' Nested settings are taken through their own Copy instead of assigning the same
                ' reference; this throws NullReferenceException if either nested object is
                ' Nothing.
                .ServerReconnectSetting = Me.ServerReconnectSetting.Copy
                .CardInformationWriteSetting = Me.CardInformationWriteSetting.Copy
                .CardSearchAttribute = Me.CardSearchAttribute
                .SynchronizedServer = Me.SynchronizedServer
                .EditFlag = Me.EditFlag
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 等しいか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>等しければ true が返ります</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIccServerGroupInfo) As Boolean
            ' objInfo must not be Nothing, Me's string fields must not be Nothing, and both Entry
            ' values must be set, because every check calls a method on them; the checks use
            ' String.Equals, which is case-sensitive except where Entry is upper-cased first.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                ' Both sides are upper-cased before comparing, so "True" and "TRUE" match; "True"
                ' and "1" still differ here even though IsEntryInfo would read both as True.
                If Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False Then
                    Return False
                End If

                If Me.ServerGroupName.Equals(.ServerGroupName) = False Then
                    Return False
                End If

                If Me.ServerSelect1.Equals(.ServerSelect1) = False Then
                    Return False
                End If

                If Me.ServerSelect2.Equals(.ServerSelect2) = False Then
                    Return False
                End If

                If Me.ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) = False Then
                    Return False
                End If

                ' Comparison of the nested settings is handed to their own Equals, so what counts
                ' as equal there is decided by those classes.
                If Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then
                    Return False
                End If

                If Me.CardInformationWriteSetting.Equals(.CardInformationWriteSetting) = False Then
                    Return False
                End If

                If Me.CardSearchAttribute.Equals(.CardSearchAttribute) = False Then
                    Return False
                End If

                ' This is the last check: EditFlag is not compared, so an item marked Modified
                ' still equals an unchanged copy marked Registered, and edits are detected through
                ' IsEdited instead.
                If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then
                    Return False
                End If
            End With

            '// 等価
            Return True

        End Function

        ''' <summary>
        ''' 登録情報かを返します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsEntryInfo() As Boolean
            Get
                ' CType from String to Boolean accepts "True" or "False" in any letter case and
                ' numeric text, where any non-zero number gives True; other text, including an
                ' empty string, raises InvalidCastException.
                Return CType(Me.myEntry, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CStr on a Boolean gives "True" or "False", the same form the constructor and
                ' SetDefault store, so a value written here reads back unchanged through the
                ' getter.
                Me.myEntry = CStr(value)
            End Set
        End Property
#End Region

#Region "Operation for EditFlag"
        ''' <summary>
        ''' 有効かを判定します
        ''' </summary>
        ''' <returns>有効であればtrueが返ります</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' An item counts as present when it is registered or has a pending modification or
            ' addition; every other flag falls through to the final Return False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered
                    Return True
                ' Deleted is listed on its own but has no body, so it ends in the same Return
                ' False as Case Else.
                Case EEditFlag.Deleted
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 編集されているか判定します
        ''' </summary>
        ''' <returns>編集されていればtrueが返されます</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Registered is not counted as edited, while Deleted is; a deleted item is therefore
            ' edited but not an entry.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' エラー発生中かを判定します
        ''' </summary>
        ''' <returns>エラー発生時にtrueが設定されます</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error flags count, so a duplicate error is reported the same way as a general
            ' error.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 削除状態かを判定します
        ''' </summary>
        ''' <returns>削除ならtrueが返ります</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Only the Deleted flag returns True; Modified, Appended and the error flags all
            ' return False.
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 情報がExistかを判定します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which only read myEditFlag; for example Registered gives
            ' True, OnError gives True, and Deleted or NotRegistered gives False.
            Return Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>
        ''' 初期値が設定されているかを返します
        ''' </summary>
        ''' <param name="strDefaultNo">照合するデフォルト番号</param>
        ''' <returns>デフォルト値ならtrueが返ります</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must pass IsNumeric before conversion, so Nothing, an empty string or
            ' non-numeric text on either side returns False instead of raising an error.
            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If
            ' Comparison is numeric, so "01" matches "1"; CType to Integer rounds fractions to the
            ' nearest even number, so "2.5" matches "2", and numeric text beyond the Integer range
            ' raises OverflowException.
            If CType(Me.myIndex, Integer) = CType(strDefaultNo, Integer) Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "Method"
        ''' <summary>
        ''' サーバーグループ接続方法を取得します
        ''' </summary>
        ''' <returns>見つかったときは enum 値が返ります。見つからなかった場合は先頭の値が返ります</returns>
        ''' <remarks></remarks>
        Public Function GetServerGroupConnectSettingType() As ServerGroupConnectSettingType
            ' enumRtn is never assigned, so for any text other than the two constants, including
            ' Nothing, the method returns the enum's zero value.
            Dim enumRtn As ServerGroupConnectSettingType
            Select Case myServerGroupConnectSetting
                Case ServerGroupConnectSetting_RoundRobinEnable
                    Return ServerGroupConnectSettingType.RoundRobinEnable
                Case ServerGroupConnectSetting_RoundRobinDisable
                    Return ServerGroupConnectSettingType.RoundRobinDisable
                Case Else
                    '// 今のところは何もしない
            End Select
            Return enumRtn
        End Function

        ''' <summary>
        ''' 初期値を設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Index and EditFlag are left as they are, so the item keeps its number and its edit
            ' state while every setting returns to the constructor default; the nested settings
            ' are replaced by new objects rather than reset in place.
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting
            myCardInformationWriteSetting = New CCardInformationWriteSetting
            CardSearchAttribute = CardSearchAttribute_CapitalAndSmall
            SynchronizedServer = "0"
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' サーバーグループ情報リスト
    ''' </summary>
    ''' <remarks>
    ''' リスト化した内容を定義
    ''' </remarks>
    <XmlTypeAttribute(TypeName:="IccServerGroupInfoList")>
    Public Class CIccServerGroupInfoList
        Inherits System.Collections.CollectionBase
#Region "Public Function"
        ''' <summary>
        ''' オブジェクトコピー
        ''' </summary>
        ''' <returns>オブジェクトのコピーを返します</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccServerGroupInfoList
            ' Each element is copied through its own Copy and added in the same index order, so
            ' the new list holds new item objects; an empty list gives an empty copy.
            Dim objClone As New CIccServerGroupInfoList
            With Me
                For i As Integer = 0 To .Count - 1 Step 1
                    objClone.Add(CType(.Item(i), CIccServerGroupInfo).Copy)
                Next i
            End With
            Return objClone

        End Function
        ''' <summary>
        ''' コレクションを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果が一致すればTrueが返ります</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIccServerGroupInfoList) As Boolean
            ' Nothing or a different Count gives False; otherwise elements are compared by
            ' position, so the same items in a different order are not equal, and each pair must
            ' meet the element Equals requirements.
            If Not objInfo Is Nothing Then
                If objInfo.Count = Me.Count Then
                    For i As Integer = 0 To Me.Count - 1 Step 1
                        ' The receiver is the argument list's element and Me's element is the
                        ' parameter; both are typed, so the typed Equals overload is chosen rather
                        ' than Object.Equals.
                        If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                            Return False
                        End If
                    Next i
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' エラーがあるか判定します
        ''' </summary>
        ''' <returns>エラーが一つでもあればTrueが返ります</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsError() As Boolean
            ' Returns at the first element whose IsError is True; an empty list returns False.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(i).IsError Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

        ''' <summary>
        ''' 編集されているか判定します
        ''' </summary>
        ''' <returns>編集されていればtrueが返されます</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEdited() As Boolean
            ' Returns at the first edited element; an empty list, or one holding only Registered,
            ' NotRegistered or error items, returns False.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(i).IsEdited Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

#End Region
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' 要素を指定してオブジェクトを呼び出し
        ''' </summary>
        ''' <param name="index">要素を指定</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CIccServerGroupInfo
            Get
                ' The stored object is cast back to the element type; an index outside 0 to Count
                ' - 1 raises ArgumentOutOfRangeException from the inner list.
                Return CType(List(index), CIccServerGroupInfo)
            End Get
            Set(ByVal Value As CIccServerGroupInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' リストに指定したオブジェクトを追加します
        ''' </summary>
        ''' <param name="value">追加するオブジェクトを設定</param>
        ''' <returns>追加したオブジェクトの要素番号が返されます</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CIccServerGroupInfo) As Integer
            ' Returns the position of the new element, which equals the Count before the call;
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したオブジェクトの要素番号を返します
        ''' </summary>
        ''' <param name="value">オブジェクトを設定</param>
        ''' <returns>オブジェクトが見つかった場合は要素番号が返されます</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CIccServerGroupInfo) As Integer
            ' Matching uses Object.Equals(Object), which the typed Equals overload does not
            ' override, so only the same instance is found, not a value-equal copy; returns -1
            ' when absent.
            Return List().IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定した要素に挿入する
        ''' </summary>
        ''' <param name="index">挿入する要素を指定</param>
        ''' <param name="value">挿入するオブジェクトを設定</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIccServerGroupInfo)
            ' index may range from 0 to Count; elements at and after it move up one position.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 引数に指定したオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクトを設定</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CIccServerGroupInfo)
            ' Removes the first occurrence of this exact instance; CollectionBase raises
            ' ArgumentException when the object is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 引数に指定したオブジェクトを含んでいるか判定します
        ''' </summary>
        ''' <param name="value">判定するオブジェクトを設定</param>
        ''' <returns>含んでいればTrueが返されます</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CIccServerGroupInfo) As Boolean
            ' Like IndexOf, this matches only the same instance, so a copy made by Copy is not
            ' found even when the typed Equals says it is equal.
            Return List.Contains(value)
        End Function

    End Class
    ''' <summary>
    ''' サーバーグループ情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlTypeAttribute(TypeName:="IccServerGroupServerInfo")>
    Public Class CIccServerGroupServerInfo
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '// 初期化
            myIndex = "0"
            myEntry = "False"
            myTimeOut = "60"
            myServerKind = ServerKind_Other
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SearchRange_EntireTree
            mySearchBase2 = ""
            mySearchRange2 = SearchRange_EntireTree
            mySearchBase3 = ""
            mySearchRange3 = SearchRange_EntireTree
            mySearchAttribute = ""
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = ""
            ' SslOn and Referral start as the Off constant, which IsSslOn and IsReferral read as
            ' False.
            mySslOn = COMMON_OFF
            ' Both nested objects are created here because Copy and Equals call members on them
            ' without checking for Nothing.
            myVerificationStrength = New CVerificationStrength
            ' 389 and 636 are the standard LDAP and LDAP over SSL ports; Equals compares PortNo
            ' always but SslPortNo only while SSL is on.
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_OFF

            ' NotRegistered matches none of the edit-state cases, so a new server item reports
            ' IsExist as False.
            myEditFlag = EEditFlag.NotRegistered
        End Sub
#End Region

#Region "Field Member/Property"

        ''' <summary>
        ''' The only texts that IsSslOn and IsReferral write; their getters use String.Equals, so
        ''' only exactly "On" reads as True, and "on" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' サーバー番号情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myIndex As String
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' 登録状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myEntry As String
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal value As String)
                Me.myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myTimeOut As String
        ''' <summary>
        ''' Kept as text and compared exactly by Equals, so "60" and "060" are treated as different
        ''' values.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー種別情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myServerKind As String
        Public Property ServerKind() As String
            Get
                Return Me.myServerKind
            End Get
            Set(ByVal value As String)
                Me.myServerKind = value
            End Set
        End Property
        ''' <summary>
        ''' ServerKind texts; Equals also treats an empty string and Nothing as the same value for
        ''' this field.
        ''' </summary>
        Public Const ServerKind_Other As String = "Other"
        Public Const ServerKind_WinServer As String = "WinServer"

        ''' <summary>
        ''' サーバーアドレス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myServerAddress As String
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' 検索ベース1情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySearchBase As String
        Public Property SearchBase() As String
            Get
                Return Me.mySearchBase
            End Get
            Set(ByVal value As String)
                Me.mySearchBase = value
            End Set
        End Property

        ''' <summary>
        ''' 検索範囲1情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySearchRange As String
        Public Property SearchRange() As String
            Get
                Return Me.mySearchRange
            End Get
            Set(ByVal value As String)
                Me.mySearchRange = value
            End Set
        End Property
        ''' <summary>
        ''' Range texts shared by all three search base and range pairs; a range is compared by
        ''' Equals only when its base is set.
        ''' </summary>
        Public Const SearchRange_EntireTree As String = "EntireTree"
        Public Const SearchRange_OneHierarchy As String = "OneHierarchy"

        ''' <summary>
        ''' 検索ベース2情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySearchBase2 As String
        Public Property SearchBase2() As String
            Get
                Return Me.mySearchBase2
            End Get
            Set(ByVal value As String)
                Me.mySearchBase2 = value
            End Set
        End Property

        ''' <summary>
        ''' 検索範囲2情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySearchRange2 As String
        Public Property SearchRange2() As String
            Get
                Return Me.mySearchRange2
            End Get
            Set(ByVal value As String)
                Me.mySearchRange2 = value
            End Set
        End Property

        ''' <summary>
        ''' 検索ベース3情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySearchBase3 As String
        Public Property SearchBase3() As String
            Get
                Return Me.mySearchBase3
            End Get
            Set(ByVal value As String)
                Me.mySearchBase3 = value
            End Set
        End Property

        ''' <summary>
        ''' 検索範囲3情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySearchRange3 As String
        Public Property SearchRange3() As String
            Get
                Return Me.mySearchRange3
            End Get
            Set(ByVal value As String)
                Me.mySearchRange3 = value
            End Set
        End Property

        ''' <summary>
        ''' 検索属性情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySearchAttribute As String
        Public Property SearchAttribute() As String
            Get
                Return Me.mySearchAttribute
            End Get
            Set(ByVal value As String)
                Me.mySearchAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名取得属性情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myGetUserName As String
        Public Property GetUserName() As String
            Get
                Return Me.myGetUserName
            End Get
            Set(ByVal value As String)
                Me.myGetUserName = value
            End Set
        End Property
        ''' <summary>
        ''' Texts for the GetUserName property; the constructor and SetDefault pick CardId.
        ''' </summary>
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"

        ''' <summary>
        ''' ユーザー名属性情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myUserNameAttribute As String
        Public Property UserNameAttribute() As String
            Get
                Return Me.myUserNameAttribute
            End Get
            Set(ByVal value As String)
                Me.myUserNameAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' SSL通信設定情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySslOn As String
        Public Property SslOn() As String
            Get
                Return Me.mySslOn
            End Get
            Set(ByVal value As String)
                Me.mySslOn = value
            End Set
        End Property

        ''' <summary>
        ''' 認証強度情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myVerificationStrength As CVerificationStrength
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                Me.myVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myPortNo As String
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' SSLポート番号情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySslPortNo As String
        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' 認証方式情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myAuthenticationMethod As String
        Public Property AuthenticationMethod() As String
            Get
                Return Me.myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationMethod = value
            End Set
        End Property
        ''' <summary>
        ''' Authentication method texts; the constructor and SetDefault pick Simple, and Equals
        ''' compares the stored text exactly.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' 検索ユーザー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myLdapUser As CLdapUser
        Public Property LdapUser() As CLdapUser
            Get
                Return Me.myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                Me.myLdapUser = value
            End Set
        End Property

        ''' <summary>
        ''' リファーラル情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myReferral As String
        Public Property Referral() As String
            Get
                Return Me.myReferral
            End Get
            Set(ByVal value As String)
                Me.myReferral = value
            End Set
        End Property

        ''' <summary>
        ''' 編集状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property
#End Region

#Region "Public Function"

        ''' <summary>
        ''' オブジェクトコピー
        ''' </summary>
        ''' <returns>オブジェクトのコピーを返します</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccServerGroupServerInfo
            ' Same pattern as the group item: constructor defaults are overwritten by every
            ' property, EditFlag included, so the copy equals the source and has the same edit
            ' state.
            Dim objInfo As New CIccServerGroupServerInfo()
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .TimeOut = Me.TimeOut
                .ServerKind = Me.ServerKind
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                ' VerificationStrength and LdapUser are taken through their own Copy rather than
                ' sharing the reference; either being Nothing raises NullReferenceException.
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy
                .EditFlag = Me.EditFlag
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 等しいか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>等しければ true が返ります</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIccServerGroupServerInfo) As Boolean
            ' objInfo and Me's string and nested fields must not be Nothing, and both Entry values
            ' must be set; the first difference returns False, and EditFlag is never compared.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                If Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False Then
                    Return False
                End If

                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

                ' A differing ServerKind is forgiven only when both sides are empty or Nothing;
                ' for example Me "" and the other Nothing pass, while "Other" and "" fail.
                If Me.ServerKind.Equals(.ServerKind) = False Then
                    If Not String.IsNullOrEmpty(.ServerKind) OrElse Not String.IsNullOrEmpty(Me.ServerKind) Then
                        Return False
                    End If
                End If

                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If

                If Me.SearchBase.Equals(.SearchBase) = False Then
                    Return False
                End If

                ' SearchBase is already known to be equal here, so a differing range is ignored
                ' only when that base is empty; for example both bases "" with EntireTree and
                ' OneHierarchy still match.
                If Me.SearchRange.Equals(.SearchRange) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase) Then
                        Return False
                    End If
                End If

                If Me.SearchBase2.Equals(.SearchBase2) = False Then
                    Return False
                End If

                ' Same rule as the first pair: the second range matters only while the second
                ' search base is non-empty.
                If Me.SearchRange2.Equals(.SearchRange2) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2) Then
                        Return False
                    End If
                End If

                If Me.SearchBase3.Equals(.SearchBase3) = False Then
                    Return False
                End If

                ' Same rule for the third pair: the range is compared only when the third search
                ' base holds text.
                If Me.SearchRange3.Equals(.SearchRange3) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(Me.SearchBase3) Then
                        Return False
                    End If
                End If

                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then
                    Return False
                End If

                If Me.GetUserName.Equals(.GetUserName) = False Then
                    Return False
                End If

                If Me.UserNameAttribute.Equals(.UserNameAttribute) = False Then
                    Return False
                End If

                If Me.SslOn.Equals(.SslOn) = False Then
                    Return False
                End If

                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If

                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If

                ' SslOn already matched, so both sides share the SSL state; with SSL off,
                ' SslPortNo "636" and "10636" still compare equal, and reading IsSslOn turns an
                ' empty Me.SslOn into "Off".
                If Me.IsSslOn AndAlso Me.SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If

                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then
                    Return False
                End If

                If Me.Referral.Equals(.Referral) = False Then
                    Return False
                End If

                ' Last check before returning True; LdapUser comparison is handed to that class's
                ' own Equals.
                If Me.LdapUser.Equals(.LdapUser) = False Then
                    Return False
                End If
            End With

            '// 等価
            Return True

        End Function

        ''' <summary>
        ''' 登録情報かを返します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsEntryInfo() As Boolean
            Get
                ' Same conversion as the group item: "True" or "False" in any case, or numeric
                ' text, converts; an empty or other string raises InvalidCastException.
                Return CType(Me.myEntry, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CStr gives "True" or "False", matching the form the constructor stores, so a
                ' later Equals against a default item compares like with like.
                Me.myEntry = CStr(value)
            End Set
        End Property
#End Region

#Region "Operation for EditFlag"
        ''' <summary>
        ''' 有効かを判定します
        ''' </summary>
        ''' <returns>有効であればtrueが返ります</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Same mapping as the group item: Modified, Appended and Registered count as present,
            ' everything else gives False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered
                    Return True
                ' Deleted has no body and reaches the final Return False, just like Case Else.
                Case EEditFlag.Deleted
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 編集されているか判定します
        ''' </summary>
        ''' <returns>編集されていればtrueが返されます</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited, Registered does not; the server list's IsEdited relies on
            ' this to spot pending deletions.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' エラー発生中かを判定します
        ''' </summary>
        ''' <returns>エラー発生時にtrueが設定されます</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error flags return True; the server list's IsError stops at the first such
            ' item.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 削除状態かを判定します
        ''' </summary>
        ''' <returns>削除ならtrueが返ります</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Only the Deleted flag returns True here.
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 情報がExistかを判定します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Both sides are evaluated but only read the flag; Registered or an error flag gives
            ' True, Deleted and NotRegistered give False.
            Return Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>
        ''' 初期値が設定されているかを返します
        ''' </summary>
        ''' <param name="strDefaultNo">照合するデフォルト番号</param>
        ''' <returns>デフォルト値ならtrueが返ります</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Nothing, empty or non-numeric text on either side returns False before any
            ' conversion takes place.
            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If
            ' Numeric comparison: "01" matches "1"; CType rounds fractions to the nearest even
            ' integer, and numeric text beyond the Integer range raises OverflowException.
            If CType(Me.myIndex, Integer) = CType(strDefaultNo, Integer) Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "Method"
        ''' <summary>
        ''' ssl(On/Off)状態を返します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsSslOn() As Boolean
            Get
                '//デフォルト
                If String.IsNullOrEmpty(mySslOn) Then
                    ' Reading this property writes "Off" into an empty or Nothing SslOn, so a
                    ' later serialization stores "Off" instead of the empty value.
                    mySslOn = COMMON_OFF
                End If
                '//値で判定します
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the two constants are ever written, so a value set here always reads back
                ' through the getter unchanged.
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' リファーラル(On/Off)状態を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsReferral() As Boolean
            Get
                '//デフォルト
                If String.IsNullOrEmpty(myReferral) Then
                    ' Like IsSslOn, reading this normalizes an empty or Nothing Referral to "Off"
                    ' in the stored field.
                    myReferral = COMMON_OFF
                End If
                '//値で判定します
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, keeping Referral in a form the getter and
                ' Equals agree on.
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 初期値を設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Index and EditFlag are left untouched, so the server keeps its number and edit
            ' state; nested settings are replaced with new default objects.
            myEntry = "False"
            myTimeOut = "60"
            myServerKind = ServerKind_Other
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SearchRange_EntireTree
            mySearchBase2 = ""
            mySearchRange2 = SearchRange_EntireTree
            mySearchBase3 = ""
            mySearchRange3 = SearchRange_EntireTree
            mySearchAttribute = ""
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = ""
            mySslOn = COMMON_OFF
            myVerificationStrength = New CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_OFF
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' サーバー情報リスト
    ''' </summary>
    ''' <remarks>
    ''' リスト化した内容を定義
    ''' </remarks>
    <XmlTypeAttribute(TypeName:="IccServerGroupServerInfoList")>
    Public Class CIccServerGroupServerInfoList
        Inherits System.Collections.CollectionBase
#Region "Public Function"
        ''' <summary>
        ''' オブジェクトコピー
        ''' </summary>
        ''' <returns>オブジェクトのコピーを返します</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccServerGroupServerInfoList
            ' Each server is copied through its own Copy in index order, giving a list of new
            ' objects; any Nothing element or nested field raises NullReferenceException.
            Dim objClone As New CIccServerGroupServerInfoList
            With Me
                For i As Integer = 0 To .Count - 1 Step 1
                    objClone.Add(CType(.Item(i), CIccServerGroupServerInfo).Copy)
                Next i
            End With
            Return objClone

        End Function
        ''' <summary>
        ''' コレクションを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果が一致すればTrueが返ります</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIccServerGroupServerInfoList) As Boolean
            ' Nothing or a different Count gives False, then elements are compared by position;
            ' the argument list's element is the receiver, so its state drives the SSL port check.
            If Not objInfo Is Nothing Then
                If objInfo.Count = Me.Count Then
                    For i As Integer = 0 To Me.Count - 1 Step 1
                        If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                            Return False
                        End If
                    Next i
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' エラーがあるか判定します
        ''' </summary>
        ''' <returns>エラーが一つでもあればTrueが返ります</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsError() As Boolean
            ' Returns at the first server with an error flag; an empty list returns False.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(i).IsError Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

        ''' <summary>
        ''' 編集されているか判定します
        ''' </summary>
        ''' <returns>編集されていればtrueが返されます</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEdited() As Boolean
            ' Returns at the first server that is modified, appended or deleted; an empty list
            ' returns False.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(i).IsEdited Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

#End Region
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' 要素を指定してオブジェクトを呼び出し
        ''' </summary>
        ''' <param name="index">要素を指定</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CIccServerGroupServerInfo
            Get
                ' Casts the stored object back to the server type; an out-of-range index raises
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CIccServerGroupServerInfo)
            End Get
            Set(ByVal Value As CIccServerGroupServerInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' リストに指定したオブジェクトを追加します
        ''' </summary>
        ''' <param name="value">追加するオブジェクトを設定</param>
        ''' <returns>追加したオブジェクトの要素番号が返されます</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CIccServerGroupServerInfo) As Integer
            ' Returns the new element's position, equal to the Count before the call;
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したオブジェクトの要素番号を返します
        ''' </summary>
        ''' <param name="value">オブジェクトを設定</param>
        ''' <returns>オブジェクトが見つかった場合は要素番号が返されます</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CIccServerGroupServerInfo) As Integer
            ' Uses Object.Equals(Object), not the typed overload, so only the same instance is
            ' found; returns -1 otherwise.
            Return List().IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定した要素に挿入する
        ''' </summary>
        ''' <param name="index">挿入する要素を指定</param>
        ''' <param name="value">挿入するオブジェクトを設定</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIccServerGroupServerInfo)
            ' index may be from 0 to Count; later elements shift up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 引数に指定したオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクトを設定</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CIccServerGroupServerInfo)
            ' Removes the first occurrence of this instance; CollectionBase raises
            ' ArgumentException when it is absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 引数に指定したオブジェクトを含んでいるか判定します
        ''' </summary>
        ''' <param name="value">判定するオブジェクトを設定</param>
        ''' <returns>含んでいればTrueが返されます</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CIccServerGroupServerInfo) As Boolean
            ' Matches by instance, so a value-equal copy made by Copy is not reported as
            ' contained.
            Return List.Contains(value)
        End Function

    End Class
    ''' <summary>
    ''' IPアドレス範囲指定一覧を管理するクラス
    ''' </summary>
    ''' <remarks>
    ''' IPアドレス範囲指定一覧を管理するクラス
    ''' </remarks>
    <XmlTypeAttribute(TypeName:="IPAddressRangeList")>
    Public Class CIPAddressRangeList
        Inherits System.Collections.CollectionBase

#Region "Constructor/Disposer"
        ''' <summary>
        '''     コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Typed list of CAddressRange held by CIPAddressRangeSettings; unlike the other two
            ' lists it has no edit-state helpers, only storage, Copy and Equals.
            MyBase.New()

        End Sub

#End Region

#Region "Property"

        Default Public Property Item(ByVal index As Integer) As CAddressRange
            Get
                ' Casts the stored object to CAddressRange; an index outside 0 to Count - 1 raises
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CAddressRange)
            End Get
            Set(ByVal Value As CAddressRange)
                List(index) = Value
            End Set
        End Property

#End Region

#Region "Method"
        Public Function Add(ByVal value As CAddressRange) As Integer
            ' Returns the index of the added range, which is the prior Count; CollectionBase
            ' rejects Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CAddressRange) As Integer
            ' Matching goes through the elements' Object.Equals(Object); returns -1 when nothing
            ' matches.
            Return List().IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAddressRange)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAddressRange)
            ' Removes the first matching element; CollectionBase raises ArgumentException when
            ' none matches.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAddressRange) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        '''     オブジェクトコピー
        ''' </summary>
        ''' <returns>オブジェクトのコピーを返します</returns>
        Public Function Copy() As CIPAddressRangeList
            ' Each range is copied through CAddressRange.Copy in order; an empty list gives an
            ' empty copy.
            Dim objClone As New CIPAddressRangeList
            With Me
                For i As Integer = 0 To .Count - 1 Step 1
                    objClone.Add(CType(.Item(i), CAddressRange).Copy)
                Next i
            End With
            Return objClone

        End Function
        ''' <summary>
        '''     コレクションを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果が一致すればTrueが返ります</returns>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressRangeList) As Boolean
            ' Nothing or a different Count gives False, then ranges are compared by position
            ' through CAddressRange's Equals, with the argument list's element as the receiver.
            If Not objInfo Is Nothing Then
                If objInfo.Count = Me.Count Then
                    For i As Integer = 0 To Me.Count - 1 Step 1
                        If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                            Return False
                        End If
                    Next i
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return True

        End Function
#End Region

    End Class
    ''' <summary>
    ''' IPアドレス範囲情報
    ''' </summary>
    ''' <remarks>
    ''' IPアドレス範囲情報を管理するクラス
    ''' </remarks>
    <XmlTypeAttribute(TypeName:="IPAddressRangeSettings")>
    Public Class CIPAddressRangeSettings

        ''' <summary>
        '''     オブジェクトコピー
        ''' </summary>
        ''' <returns>オブジェクトのコピーを返します</returns>
        Public Function Copy() As CIPAddressRangeSettings
            ' Pairs an On/Off filter switch with its list of address ranges; Copy takes the switch
            ' text as is and the list through its own Copy, which requires the list not to be
            ' Nothing.
            Dim objClone As New CIPAddressRangeSettings
            With objClone
                .IPFilterAllow = Me.IPFilterAllow
                .IPAddressRangeList = Me.IPAddressRangeList.Copy
            End With
            Return objClone
        End Function
        ''' <summary>
        '''     コレクションを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果が一致すればTrueが返ります</returns>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressRangeSettings) As Boolean
            ' objInfo and Me.IPFilterAllow must not be Nothing; the switch text is compared
            ' exactly, so "On" and "on" differ.
            With objInfo
                If Me.IPFilterAllow.Equals(.IPFilterAllow) = False Then
                    Return False
                End If
                ' The switch already matched, so with the filter off differing range lists still
                ' compare equal; for example both "Off" with one and three ranges gives True.
                If Me.IsIPFilterAllow AndAlso Me.IPAddressRangeList.Equals(.IPAddressRangeList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#Region "Constructor/Disposer"
        Public Sub New()
            ' Starts with the filter off and an empty range list, so Copy and Equals can run at
            ' once on a new object.
            myIPFilterAllow = COMMON_OFF
            myIPAddressRangeList = New CIPAddressRangeList()
        End Sub
#End Region

#Region "Property"

        ''' <summary>
        ''' アクセス制限のIPアドレス範囲指定Filter機能
        ''' </summary>
        ''' <remarks>
        ''' On/Off
        ''' </remarks>
        Private myIPFilterAllow As String
        ''' <summary>
        ''' Declared separately from the server item's constants with the same texts;
        ''' IsIPFilterAllow reads and writes only these two values.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Property IPFilterAllow() As String
            Get
                Return Me.myIPFilterAllow
            End Get
            Set(ByVal Value As String)
                Me.myIPFilterAllow = Value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレス範囲指定Filter機能(On/Off)状態を返します
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIPFilterAllow() As Boolean
            Get
                ' Unlike IsSslOn, an empty or Nothing value here is read as False without being
                ' rewritten, so the stored text stays as it was.
                If String.IsNullOrEmpty(myIPFilterAllow) Then
                    Return False
                End If
                If myIPFilterAllow.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the two constants, so the value read back and the text compared by
                ' Equals stay consistent.
                If Value Then
                    myIPFilterAllow = COMMON_ON
                Else
                    myIPFilterAllow = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' IPアドレス範囲指定一覧
        ''' </summary>
        Private myIPAddressRangeList As CIPAddressRangeList
        ''' <summary>
        ''' Replaceable as a whole; Copy calls methods on it, and Equals does too while the filter
        ''' is on, so it should not be set to Nothing.
        ''' </summary>
        Public Property IPAddressRangeList() As CIPAddressRangeList
            Get
                Return Me.myIPAddressRangeList
            End Get
            Set(ByVal Value As CIPAddressRangeList)
                Me.myIPAddressRangeList = Value
            End Set
        End Property
#End Region

    End Class


End Namespace
