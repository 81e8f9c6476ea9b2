' Models one authentication user's data and a typed collection of users. Each user bundles
' usage-limit settings, counters, authentication data, an edit-state flag, a counter-clear queue
' value kept as Boolean text, and a display flag. The edit flag drives IsEntry, IsEdited, IsError,
' IsDeleted and IsExist, and the collection rolls errors and edits up over its items and counts
' the registered ones. A group of XmlIgnore bulk-maintenance properties is carried over only by
' Copy, through a private helper that runs after the other members are set. The collection also
' finds users by numeric user number and checks a card authentication ID against every other row.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.Security.Permissions

Namespace UserAuth

    ''' <summary>
    ''' ユーザー認証情報の構造体
    ''' </summary>
    ''' <remarks>XmlSerializerが利用する都合上publicに記述</remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
    Public Class CUserInfo

        '追加 2009/08/31
        '--------------------------------------------------------------------
        'SetAuthUserInfoBase追加分
        '--------------------------------------------------------------------        
        '認証ユーザーの使用制限情報
        Private myAuthUserSetting As CAuthUserSetting
        '認証ユーザーカウンタ情報
        Private myAuthCounter As CAuthCounter
        '認証ユーザーの認証部情報
        Private myUserAuthData As CUserAuthData
        '追加 2010/01/22
        '--------------------------------------------------------------------
        'アカウントユーザー区分
        '--------------------------------------------------------------------
        '編集区分
        Private myEditFlag As CEnumDefine.EEditFlag
        '「ユーザー認証情報消去」キュー情報
        Private myExecuteCounterClear As String
        '追加 2015/03/26
        'コントロール可否
        Private myIsDisplay As Boolean = True


        ''' <summary>
        ''' ユーザー制限・認証設定データクラス かつ リストのインデックスキー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証ユーザーカウンタ情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthCounter() As CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証ユーザーの認証部データクラス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserAuthData() As CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal Value As CUserAuthData)
                myUserAuthData = Value
            End Set
        End Property


#Region "追加分"
        ''' <summary>
        ''' 編集区分
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' 「ユーザー認証情報消去」キュー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property
#End Region
        '--------------------------------------------------------------------

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All three nested objects are created so that Copy, Equals and ItemByAuthNo can call
            ' into them on a new instance. A new user starts as NotRegistered with the queue text
            ' "False".
            myAuthUserSetting = New CAuthUserSetting
            myAuthCounter = New CAuthCounter
            myUserAuthData = New CUserAuthData
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CType(False, String)
        End Sub

        ''' <summary>
        ''' データのコピーを提供する
        ''' </summary>
        ''' <returns>データのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfo
            Dim objInfo As New CUserInfo
            With objInfo
                ' The setting, the counter and the authentication data are each copied through
                ' their own Copy, so the copy shares none of them with this instance.
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .UserAuthData = Me.UserAuthData.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' IsDisplayValue and the bulk-maintenance values are XmlIgnore, so Copy is what
                ' carries them over; XML serialization does not.
                .IsDisplayValue = Me.IsDisplayValue
            End With
            ' Copies EnableAuthDevice, IsLatinPass and ThreeWayFunctionSetting onto the new
            ' instance, because the With block above does not set them.
            copyBulkMaintenanceState(objInfo)
            Return objInfo
        End Function

        ''' <summary>
        ''' データが等しいかどうか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等しい場合真</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean

            ' Compares the setting, the counter, the authentication data and the queue text, and
            ' returns False at the first difference. EditFlag, IsDisplayValue and the
            ' bulk-maintenance properties are not compared.
            With objInfo
                '=====================================================================================
                If Not Me.AuthUserSetting.Equals(.AuthUserSetting) Then Return False
                '追加 2009/10/02
                If Not Me.AuthCounter.Equals(.AuthCounter) Then Return False
                If Not Me.UserAuthData.Equals(.UserAuthData) Then Return False
                ' The queue value is compared as ordinal text, so "True" and "true" differ here,
                ' although IsExecuteCounterClear reads both as True.
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' データを初期値にする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the setting and the counter in place, so code holding references to them sees
            ' the reset values. UserAuthData and the bulk-maintenance properties keep their
            ' current values.
            myAuthUserSetting.SetDefault()

            '追加 2009/10/20
            myAuthCounter.SetDefault()

            '追加 2009/09/17
            myEditFlag = EEditFlag.NotRegistered
            ' Writes "False", the same text the constructor uses, so IsExecuteCounterClear reads
            ' False afterwards.
            myExecuteCounterClear = CType(False, String)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' データが登録対象データかどうか調べる
        ''' </summary>
        ''' <returns>登録対象の場合True、それ以外の場合False</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered and the three pending edit states count as entries. NotRegistered,
            ' OnError and OnErrorDuplicate do not.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データが編集中のデータかどうか調べる
        ''' </summary>
        ''' <returns>編集中のデータの場合True、それ以外の場合False</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, this excludes Registered: only Modified, Appended and Deleted count
            ' as edited.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データに誤りがあるかどうか調べる
        ''' </summary>
        ''' <returns>データに誤りがある場合True、それ以外の場合False</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error states count, so Registered or Deleted users are not errors here.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '追加 2009/10/02
        ''' <summary>
        ''' データが存在するかどうか調べる
        ''' </summary>
        ''' <returns>データが存在する場合True、それ以外の場合False</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            Dim blnExist As Boolean = False
            ' Both checks only read the flag, so evaluating both with Or has no side effect. For
            ' example, Deleted gives True through IsEntry, OnErrorDuplicate gives True through
            ' IsError, and NotRegistered gives False.
            blnExist = Me.IsEntry Or Me.IsError
            Return blnExist
        End Function

        ''' 追加 2009/10/02
        ''' <summary>
        ''' データが削除対象データかどうか調べる
        ''' </summary>
        ''' <returns>登録削除の場合True、それ以外の場合False</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Deleted is the only state that qualifies, and a Deleted user also counts as an entry
            ' and as edited.
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' キュー情報 - 「ユーザー認証情報消去」が実行済みかどうか調べる
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsExecuteCounterClear() As Boolean
            Get
                ' The stored text is converted to Boolean implicitly, so it has to hold Boolean or
                ' numeric text. The setter below and the constructor write "True" or "False".
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal value As Boolean)
                '追加 2015/04/22
                Me.myExecuteCounterClear = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' コントロールを表示するか否かを返す
        ''' </summary>
        ''' 追加 2015/03/26
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#Region "Bulk maintenance (004)"
        ''' <summary>
        ''' The authentication devices the user is enabled for (CUserAuthData.AuthDeviceEnable bits).
        ''' </summary>
        <XmlIgnore()> Public Property EnableAuthDevice() As Integer
        ''' <summary>Whether the password keeps to the Latin characters the device takes.</summary>
        <XmlIgnore()> Public Property IsLatinPass() As Boolean = True
        ''' <summary>Whether the user's functions are limited three ways (colour, black, off).</summary>
        <XmlIgnore()> Public Property ThreeWayFunctionSetting() As Boolean

        Public Sub InitEnableAuthDevice()
            ' Clears every bit. SetEnableAuthDevice only ever adds bits, so calling this first is
            ' how to start a fresh set.
            EnableAuthDevice = CUserAuthData.AuthDeviceEnable.None
        End Sub

        ''' <summary>
        ''' Adds the device kind a target device authenticates with: biometric by its reader
        ''' (Au102 the second), FelicaPrivate and HidIClass cards by their bits; other kinds have none.
        ''' </summary>
        Public Sub SetEnableAuthDevice(ByVal authDataType As AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal bioType As String)
            ' Bits are ORed in, so repeated calls accumulate, and a second call with the same kind
            ' changes nothing. Any other authDataType leaves the value as it was. For example,
            ' starting from None, a Biometric call with "Au102" sets the Biometric2 bit, and a
            ' later FelicaPrivate call adds the FelicaPrivate bit.
            Select Case authDataType
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' Only a bioType of exactly "Au102" selects Biometric2. Any other text,
                    ' including Nothing, selects Biometric.
                    EnableAuthDevice = EnableAuthDevice Or If(bioType = "Au102", CUserAuthData.AuthDeviceEnable.Biometric2, CUserAuthData.AuthDeviceEnable.Biometric)
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    EnableAuthDevice = EnableAuthDevice Or CUserAuthData.AuthDeviceEnable.FelicaPrivate
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    EnableAuthDevice = EnableAuthDevice Or CUserAuthData.AuthDeviceEnable.HidiClass
            End Select
        End Sub

        Private Sub copyBulkMaintenanceState(ByVal target As CUserInfo)
            ' Reads from this instance and writes onto target.
            target.EnableAuthDevice = EnableAuthDevice
            target.IsLatinPass = IsLatinPass
            target.ThreeWayFunctionSetting = ThreeWayFunctionSetting
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' ユーザー認証情報コレクションの構造体
    ''' </summary>
    ''' <remarks>XmlSerializerが利用する都合上publicに記述</remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

#Region "リストバインド用"
        'リストバインド用にデータ分定義する
        '各プロパティの追加・削除に対応しないため、現在利用なし

        ''' <summary>
        ''' ユーザー認証情報コレクションのインデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' Casts the untyped list element. An index outside 0 to Count-1 makes the
                ' underlying list throw ArgumentOutOfRangeException.
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションの最後にオブジェクトを追加
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加した位置</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the zero-based position of the new item, which equals Count before the call.
            ' CollectionBase validation rejects Nothing.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' オブジェクトのインデックスを提供する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' The underlying list matches with Object.Equals, which is reference identity here, so
            ' a value-equal copy of a user gives -1.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' コレクションのインデックスの位置にオブジェクトを挿入
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            ' Shifts the item at index and every later item up by one. An index above Count
            ' throws.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションからオブジェクトを削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CUserInfo)
            ' Finds the item by reference, as IndexOf does.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクション内にオブジェクトが存在するかを判断する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns>存在する場合真</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            ' Matches by reference, so a value-equal copy returns False.
            Return (List.Contains(value))
        End Function

#End Region

        ''' <summary>
        ''' データのコピーを提供する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            Dim objInfoCollection As New CUserInfoCollection
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' Each user is deep-copied through CUserInfo.Copy, bulk-maintenance values
                ' included, in the same order.
                objInfoCollection.Add(Me(i).Copy)
            Next i
            Return objInfoCollection
        End Function

        ''' <summary>
        ''' データが等しいかどうか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            'NULLチェック
            If objInfo Is Nothing Then Return False
            'カウントチェック
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            ' Compares position by position, so the same users in a different order are unequal.
            ' The per-item check is the typed CUserInfo.Equals.
            For i = 0 To (Me.Count - 1)
                'データが異なっていたらFALSE
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next i
            Return True
        End Function


        ''' <summary>
        ''' ユーザーNO.が一致する要素を返す
        ''' </summary>
        ''' <param name="AuthNo">ユーザーNO</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                Dim i As Integer
                ' Returns the first user whose AuthNo text is numeric and converts to the
                ' requested number. Non-numeric values are skipped, and Nothing comes back when
                ' none matches. For example, a stored "12" matches AuthNo 12.
                For i = 0 To (Me.Count - 1)
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Me(i)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 登録されている件数を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered users, unlike IsEntry. For example, flags of Registered,
            ' Appended and Deleted give 1.
            Dim intCount As Integer = 0
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                If Me(i).EditFlag() = EEditFlag.Registered Then
                    intCount += 1
                End If
            Next i
            Return intCount
        End Function

        ''' <summary>
        ''' 要素に誤りがあるかどうかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' Returns True at the first user in an error state. An empty collection gives
                ' False.
                If Me(i).IsError() Then
                    Return True
                End If
            Next i
            Return False
        End Function

        ''' <summary>
        ''' 編集中の要素があるかどうかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' Returns True at the first user with a pending change. An empty collection gives
                ' False.
                If Me(i).IsEdited() Then
                    Return True
                End If
            Next i
            Return False
        End Function

        ''' <summary>
        ''' 許可設定情報の重複チェック
        ''' </summary>
        ''' <param name="listIdx">編集行目（重複チェックしない行目）</param>
        ''' <param name="CardAuthID">カード認証ID</param>
        ''' <returns>重複してない場合：True、重複してる場合：False</returns>
        ''' <remarks></remarks>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            Dim index As Integer
            For index = 0 To (Me.Count - 1)
                ' The result is inverted: True means no other row holds CardAuthID. The row at
                ' listIdx is skipped so that the row being edited does not clash with itself, and
                ' a listIdx outside 0 to Count-1 checks every row. For example, with three rows
                ' and listIdx 1, only rows 0 and 2 are compared.
                If index <> listIdx Then
                    If Me(index).UserAuthData.AuthData = CardAuthID Then Return False
                End If
            Next index
            Return True
        End Function

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Returns a fixed key, which is also the prefix of the XmlType namespace used on these
            ' classes.
            Return "DataObjectV30B"
        End Function

#Region " Implementation of ICloneable "
        '
        ' Implementation of ICloneable must be public
        '
        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks></remarks>
        Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
            ' Hands back the deep copy made by Copy, typed as Object.
            Return Copy()
        End Function

        ''' <summary>
        ''' オブジェクトのデータをシリアライズする
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the collection type is recorded in info; no element values are added here.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

#End Region

        ''' <summary>
        ''' オブジェクト内のデータ数を提供する
        ''' </summary>
        ''' <returns>データ数</returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Returns the same value as CollectionBase.Count.
            Return Count
        End Function
    End Class

End Namespace
