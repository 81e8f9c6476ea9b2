' Describes one box through string fields and an edit flag. The strings cover identifiers, name,
' passwords, search key, lifetime, creation info, server name and two On/Off switches. The edit
' flag records the box's state in a device operation and drives a set of predicates (entry,
' edited, error, exist, deleted) that group the flag values. Two Boolean properties give a typed
' view of the On/Off strings. A shared list of column names and a per-box record method produce
' tab-separated header and data lines whose columns must stay in the same order.
' CBulletinBoardBoxList holds boxes in order, and CCommonBoxInf groups the kana name with the box
' attribute.
Imports System.Text
Imports System.Collections
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine

Namespace Box

    ''' <summary>
    ''' Box情報を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
    Public Class CBoxInfo

#Region " Constant Values "

        ''' <summary>
        ''' These are the only spellings the Boolean views below treat as on and off. The comparison
        ''' is case-sensitive, so "on" counts as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region " Public Property "

        ''' <summary>
        ''' BoxID.
        ''' </summary>
        Private myBoxID As String
        ''' <summary>
        ''' Written first in the package record under BoxInfoBoxID. Empty by default.
        ''' </summary>
        Public Property BoxID() As String
            Get
                Return Me.myBoxID
            End Get
            Set(ByVal Value As String)
                Me.myBoxID = Value
            End Set
        End Property

        ''' <summary>
        ''' Box名称.
        ''' </summary>
        Private myName As String
        ''' <summary>
        ''' Goes into the BoxInfoBoxName column of the package record. Empty by default.
        ''' </summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property


        ''' <summary>
        ''' ユーザーボックス、掲示板BOX、カナ名称.
        ''' </summary>
        Private myComInf As CCommonBoxInf
        ''' <summary>
        ''' Created in the constructor and deep-copied in Copy, so each box owns its own
        ''' name-and-attribute object.
        ''' </summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return Me.myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                Me.myComInf = Value
            End Set
        End Property


        ''' <summary>
        ''' Boxパスワード.
        ''' </summary>
        Private myPassword As String
        ''' <summary>
        ''' Stored and copied as plain text, and written unchanged as the password column of the
        ''' package record.
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property


        ''' <summary>
        ''' 検索キー.
        ''' </summary>
        Private mySearchKey As String
        ''' <summary>
        ''' Defaults to "Other" and goes into the BoxInfoSearchKey column.
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal Value As String)
                Me.mySearchKey = Value
            End Set
        End Property


        ''' <summary>
        ''' WellUseフラグ.
        ''' </summary>
        Private myWellUse As String
        ''' <summary>
        ''' Holds Boolean text, set to "False" by the constructor via Boolean.FalseString. Equals
        ''' compares it as text, so "false" and "False" differ.
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal Value As String)
                Me.myWellUse = Value
            End Set
        End Property


        ''' <summary>
        ''' CSE,MFPインターフェースを使用する際の掲示板BOXの接続パスワード.
        ''' </summary>
        Private myCommunicationPassword As String
        Public Property CommunicationPassword() As String
            Get
                Return Me.myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                Me.myCommunicationPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' 掲示板BOXの自動削除時間[min].
        ''' </summary>
        Private myLifeTime As String
        ''' <summary>
        ''' Minutes as text, "0" by default. It is compared as text in Equals and is not written to
        ''' the package record, whose lifetime columns stay empty.
        ''' </summary>
        Public Property LifeTime() As String
            Get
                Return Me.myLifeTime
            End Get
            Set(ByVal Value As String)
                Me.myLifeTime = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックスの作成情報.
        ''' </summary>
        Private myCreateInf As CCreateInf
        ''' <summary>
        ''' Its UserName is written as the second column of the package record, so CreateInf must
        ''' not be Nothing when GetPackageDataRecord runs.
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                Return Me.myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                Me.myCreateInf = Value
            End Set
        End Property


        ''' <summary>
        ''' 有効/無効なパスワード.
        ''' </summary>
        Private myValidPassword As String
        Public Property ValidPassword() As String
            Get
                Return Me.myValidPassword
            End Get
            Set(ByVal Value As String)
                Me.myValidPassword = Value
            End Set
        End Property


        ''' <summary>
        ''' ボックス内のファイル数[file-num].
        ''' </summary>
        Private myNumberOfFile As String
        Public Property NumberOfFile() As String
            Get
                Return Me.myNumberOfFile
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfFile = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバー名
        ''' </summary>
        Private myServerName As String
        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal Value As String)
                Me.myServerName = Value
            End Set
        End Property


        ''' <summary>
        ''' TrackID
        ''' </summary>
        Private myTrackID As String
        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal Value As String)
                Me.myTrackID = Value
            End Set
        End Property


        ''' <summary>
        ''' 編集操作フラグ（DeviceOperation用）
        ''' </summary>
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' 編集操作フラグ（DeviceOperation用）
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                ' Setting the flag changes the answers of every Is... predicate below at once.
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' ハードを使用した画像ファイル形式自動変換1.
        ''' </summary>
        Private myGenFormatAutoCnv As String
        ''' <summary>
        ''' This is the backing text for IsGenFormatAutoCnv. Copy, Equals and XML serialization see
        ''' this string, not the Boolean.
        ''' </summary>
        Public Property GenFormatAutoCnv() As String
            Get
                Return Me.myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                Me.myGenFormatAutoCnv = Value
            End Set
        End Property

        ''' <summary>
        ''' SMB局外通信の暗号化設定効/無効
        ''' </summary>
        Private mySmbEncryption As String
        Public Property SmbEncryption() As String
            Get
                Return Me.mySmbEncryption
            End Get
            Set(ByVal Value As String)
                Me.mySmbEncryption = Value
            End Set
        End Property

#End Region

#Region " Constructors "

        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        ''' -----------------------------------------------------------
        Public Sub New()
            ' Every string field starts non-Nothing. Equals relies on this, since it calls
            ' String.Equals on each of this object's fields.
            Me.myBoxID = ""
            Me.myComInf = New CCommonBoxInf
            Me.myPassword = ""
            Me.mySearchKey = "Other"
            Me.myWellUse = Boolean.FalseString
            Me.myCommunicationPassword = ""
            Me.myLifeTime = "0"
            Me.myCreateInf = New CCreateInf
            Me.myValidPassword = ""
            Me.myNumberOfFile = ""
            Me.myServerName = ""
            Me.myTrackID = ""
            Me.myName = ""
            ' NotRegistered is outside every group tested by the Is... predicates. A new box
            ' therefore reports IsExist, IsEntry, IsEdited, IsError and IsDeleted all False.
            Me.myEditFlag = EEditFlag.NotRegistered
            ' Both switches start as "Off", so IsGenFormatAutoCnv and IsSmbEncryption are False on
            ' a new box.
            Me.myGenFormatAutoCnv = COMMON_OFF
            Me.mySmbEncryption = COMMON_OFF
        End Sub
#End Region

#Region " Private member variables "

        ''' <summary>
        ''' Holds the column names in output order for GetPackageHeader. The shared constructor
        ''' fills it once before the class is first used, and every instance shares it.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection


        Shared Sub New()
            ' 存在するもの、"DeviceSetting"では存在しないものなどがある。
            m_PackageDataName = New StringCollection
            ' The order of these ten names is the column order of GetPackageDataRecord. Inserting
            ' or moving a name here without the same change there shifts every later column.
            m_PackageDataName.Add("BoxInfoBoxID")
            m_PackageDataName.Add("BoxOwnerUserName")

            m_PackageDataName.Add("BoxOwnerServerIndex")
            m_PackageDataName.Add("BoxOwnerDirectServerName")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("BoxInfoBoxName")

            m_PackageDataName.Add("BoxInfoBoxPassword")
            m_PackageDataName.Add("BoxInfoSearchKey")
            m_PackageDataName.Add("BoxInfoLifeTime")
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Device Settings Manager形式のデータのヘッダーを生成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim sb As New System.Text.StringBuilder

            ' Appends each name except the last with a trailing tab, and the last without one, so
            ' ten names give nine tabs. The loop bound Count - 2 relies on at least one name being
            ' present.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & ControlChars.Tab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Device Settings Manager形式のデータのレコードを生成します
        ''' </summary>
        ''' <returns></returns>
        Public Function GetPackageDataRecord() As String
            Dim sb As New System.Text.StringBuilder

            ' Fields follow the header order: box ID, owner user name, two empty server columns, a
            ' fixed "True" for CreateConditionAuto, then name, password, search key and two empty
            ' lifetime columns.
            sb.Append(Me.BoxID & ControlChars.Tab)
            sb.Append(Me.CreateInf.UserName & ControlChars.Tab)
            sb.Append(ControlChars.Tab)
            sb.Append(ControlChars.Tab)
            ' CreateConditionAuto is always written as "True", whatever this box holds.
            sb.Append(Boolean.TrueString & ControlChars.Tab)
            sb.Append(Me.Name & ControlChars.Tab)
            sb.Append(Me.Password & ControlChars.Tab)
            sb.Append(Me.SearchKey & ControlChars.Tab)
            ' Each value is followed by a tab, including the last, so the record holds ten tabs
            ' where the header has nine.
            sb.Append(ControlChars.Tab)
            sb.Append(ControlChars.Tab)

            Return sb.ToString
        End Function

#End Region

#Region " Public Method "

        ''' <summary>
        ''' 編集操作対象のオブジェクトであることを返します(DeviceOperation用)
        ''' </summary>
        ''' <returns>編集操作対象のオブジェクトであればTrue</returns>
        Public Function IsEntry() As Boolean
            ' An entry is a box whose flag is NotEdited, Added, Updated or Deleted. Error flags
            ' and any other value, such as NotRegistered, return False.
            Select Case myEditFlag
                Case EEditFlag.NotEdited, EEditFlag.Added, EEditFlag.Updated, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集対象のオブジェクトであることを返します(DeviceOperation用)
        ''' </summary>
        ''' <returns>編集対象のオブジェクトであればTrue</returns>
        Public Function IsEdited() As Boolean
            ' Like IsEntry but without NotEdited: only boxes with a pending add, update or delete
            ' count as edited.
            Select Case myEditFlag
                Case EEditFlag.Added, EEditFlag.Updated, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集操作時に対象オブジェクトのエラーを検出したことを返します(DeviceOperation用)
        ''' </summary>
        ''' <returns>編集操作時に対象オブジェクトのエラーを検出したならTrue</returns>
        Public Function IsError() As Boolean
            ' ErrorDetected and ErrorUnknownObject are the only error flags. They are never
            ' entries, so IsEntry and IsError are never both True.
            Select Case myEditFlag
                Case EEditFlag.ErrorDetected, EEditFlag.ErrorUnknownObject
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' オブジェクトが存在することを返します(DeviceOperation用)
        ''' </summary>
        ''' <returns>オブジェクトが存在すればTrue</returns>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The result is True for every entry or error flag; for
            ' example, Deleted gives True and NotRegistered gives False.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' オブジェクトが削除されたことを返します(DeviceOperation用)
        ''' </summary>
        ''' <returns>オブジェクトが削除されたならTrue</returns>
        Public Function IsDeleted() As Boolean
            ' A Deleted box is also an entry and counts as edited, so IsExist still reports it as
            ' existing.
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ハードを使用した画像ファイル形式自動変換を行うかを返します(DeviceOperation用)
        ''' </summary>
        ''' <returns>行うならTrue</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' The getter writes "Off" into a Nothing or empty field before testing. Reading
                ' the property can therefore change what Equals and serialization see later.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then myGenFormatAutoCnv = COMMON_OFF
                ' Only the exact string "On" gives True. "ON" or any other text gives False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constant spellings, so values set through this property
                ' always round-trip.
                If value Then myGenFormatAutoCnv = COMMON_ON Else myGenFormatAutoCnv = COMMON_OFF
            End Set
        End Property

        ''' <summary>
        ''' SMB局外通信の暗号化を行うかを返します(DeviceOperation用)
        ''' </summary>
        ''' <returns>行うならTrue</returns>
        ''' <remarks>XMLシリアライズ不可、SOAPは使用不可</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSmbEncryption() As Boolean
            Get
                ' This is the same normalising read as IsGenFormatAutoCnv: a Nothing or empty
                ' field becomes "Off".
                If String.IsNullOrEmpty(mySmbEncryption) Then mySmbEncryption = COMMON_OFF
                If mySmbEncryption.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off" only.
                If value Then mySmbEncryption = COMMON_ON Else mySmbEncryption = COMMON_OFF
            End Set
        End Property

        ''' <summary>
        ''' この関数は オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>CBoxInfoオブジェクト</returns>
        Public Function Copy() As CBoxInfo
            ' Copies every field, including EditFlag, so a copy carries the same edit state.
            ' ComInf and CreateInf are copied deeply and strings by reference, which is enough
            ' because strings are immutable.
            Dim objNewObject As New CBoxInfo

            objNewObject.BoxID = Me.BoxID
            objNewObject.Name = Me.Name
            objNewObject.ComInf = Me.ComInf.Copy
            objNewObject.Password = Me.Password
            objNewObject.SearchKey = Me.SearchKey
            objNewObject.WellUse = Me.WellUse
            objNewObject.CommunicationPassword = Me.CommunicationPassword
            objNewObject.LifeTime = Me.LifeTime
            objNewObject.CreateInf = Me.CreateInf.Copy
            objNewObject.ValidPassword = Me.ValidPassword
            objNewObject.NumberOfFile = Me.NumberOfFile
            objNewObject.ServerName = Me.ServerName
            objNewObject.TrackID = Me.TrackID
            objNewObject.EditFlag = Me.EditFlag

            objNewObject.GenFormatAutoCnv = Me.GenFormatAutoCnv
            ' Both switch strings are copied as stored, not re-derived from the Boolean views.
            objNewObject.SmbEncryption = Me.SmbEncryption

            Return objNewObject
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' EditFlag is not compared, so two boxes that differ only in edit state are equal. The
            ' argument and every string field of this box must be non-Nothing. Any ordinal
            ' mismatch returns False at once.
            With objInfo
                If Not Me.BoxID.Equals(.BoxID) Then
                    Return False
                End If

                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                ' Delegates to CCommonBoxInf.Equals, which compares the kana name and then the
                ' attribute.
                If Not Me.ComInf.Equals(.ComInf) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

                If Not Me.SearchKey.Equals(.SearchKey) Then
                    Return False
                End If

                If Not Me.WellUse.Equals(.WellUse) Then
                    Return False
                End If

                If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then
                    Return False
                End If

                If Not Me.LifeTime.Equals(.LifeTime) Then
                    Return False
                End If

                If Not Me.CreateInf.Equals(.CreateInf) Then
                    Return False
                End If

                If Not Me.ValidPassword.Equals(.ValidPassword) Then
                    Return False
                End If

                If Not Me.NumberOfFile.Equals(.NumberOfFile) Then
                    Return False
                End If

                If Not Me.ServerName.Equals(.ServerName) Then
                    Return False
                End If

                If Not Me.TrackID.Equals(.TrackID) Then
                    Return False
                End If

                ' The switches are compared as stored text. An empty value and "Off" differ here
                ' unless a Boolean getter has already run and normalised one of them.
                If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then
                    Return False
                End If

                If Not Me.SmbEncryption.Equals(.SmbEncryption) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' 掲示板BOXアクセス情報を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Box")> _
    Public Class CBulletinBoardBoxList : Inherits CollectionBase

#Region " Public Method "

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' CollectionBase returns items as Object, so they are cast to CBoxInfo. An index
                ' outside 0 to Count-1 raises ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' この関数は、要素を末尾に追加し新しいリストの数を返します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <returns>新しいリストの数</returns>
        ''' <remarks>要素をListに追加</remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the zero-based index of the added box.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' この関数は、リスト内の指定された要素を検索し一致した場所の添え字を返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>添え字(見つからない場合は -1)</returns>
        ''' <remarks>指定された要素のListの位置を返す</remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' CBoxInfo declares no Equals(Object) override, so this search, Contains and Remove
            ' match a box only by reference. A Copy of a box in the list is not found.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' このファンクションは、指定された添え字に要素を挿入します.
        ''' </summary>
        ''' <param name="index">添え字の位置</param>
        ''' <param name="value">要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' この関数は、リストから指定された要素を削除します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <remarks>指定された要素を削除</remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' この関数は、リストに要素が含まれているかを返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>True if value is found in the list; otherwise, False.</returns>
        ''' <remarks>リストに要素があるか</remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CBulletinBoardBoxList
            Dim objNew As New CBulletinBoardBoxList

            For i As Integer = 0 To Count - 1
                ' Each box is deep-copied through CBoxInfo.Copy, including its edit flag.
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' --------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            ' A Nothing argument returns False instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Unequal counts return False before any box is compared.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Boxes are compared by position with CBoxInfo.Equals, which ignores EditFlag, so
                ' lists that differ only in edit states are equal.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Boxの管理情報を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Box")> _
    Public Class CCommonBoxInf

#Region " Public Method "

        ''' <summary>
        ''' この関数は オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>CCommonBoxInfオブジェクト</returns>
        Public Function Copy() As CCommonBoxInf
            Dim objNewObject As New CCommonBoxInf

            objNewObject.BoxName = Me.BoxName
            ' The attribute is copied through CBoxAttribute.Copy so the new object owns it.
            ' BoxName is a string and needs no copy.
            objNewObject.BoxAttribute = Me.BoxAttribute.Copy

            Return objNewObject
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' The argument, BoxName and BoxAttribute must be non-Nothing. The name is compared
            ' ordinally before the attribute.
            With objInfo
                If Not Me.BoxName.Equals(.BoxName) Then
                    Return False
                End If
                If Not Me.BoxAttribute.Equals(.BoxAttribute) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region
#Region " Public Property "

        ''' <summary>
        ''' カナ名称.
        ''' </summary>
        Private myBoxName As String
        Public Property BoxName() As String
            Get
                Return Me.myBoxName
            End Get
            Set(ByVal Value As String)
                Me.myBoxName = Value
            End Set
        End Property


        ''' <summary>
        ''' Boxアトリビュート.
        ''' </summary>
        Private myBoxAttribute As CBoxAttribute
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return Me.myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                Me.myBoxAttribute = Value
            End Set
        End Property

#End Region
#Region " Constructors "

        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        ''' -----------------------------------------------------------
        Public Sub New()
            ' Starting with an empty name and a default attribute keeps Copy and Equals free of
            ' Nothing checks on a new object.
            Me.myBoxName = ""
            Me.myBoxAttribute = New CBoxAttribute
        End Sub
#End Region
    End Class

End Namespace
