' Holds the box-related settings of a device as plain objects that XmlSerializer can map, as the
' XmlType attributes show. CBoxInfo describes one box and owns a CCommonBoxInf and a CCreateInf.
' Three CollectionBase lists hold CBoxInfo items, and two configuration containers group small
' string-valued settings. Every class follows one pattern: the constructor fills each member with
' a non-Nothing default, Copy builds a new instance member by member and calls the nested objects'
' Copy, and Equals compares the same members in order and returns on the first mismatch. CBoxInfo
' also tracks an edit state and writes tab-separated package rows, while CUserBoxList adds lookups
' and free box ID allocation.
Namespace Box

    ''' <summary>
    ''' XML出力用BOX設定のクラス（旧式）
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> Public Class CBoxConfigurationSetting

        '--------------------------------------------------------------------------
        '   メンバ変数
        '--------------------------------------------------------------------------
        Private myNumberOfBox As String
        ''' <summary>
        ''' Both counts are kept as text, so they round-trip through XML unchanged and Equals
        ''' compares them as strings, not numbers; for example "5" and "05" are unequal.
        ''' </summary>
        Private myMaxNumberOfBox As String

        '--------------------------------------------------------------------------
        '   プロパティ
        '--------------------------------------------------------------------------
        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal Value As String)
                myNumberOfBox = Value
            End Set
        End Property
        Public Property MaxNumberOfBox() As String
            Get
                Return myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfBox = Value
            End Set
        End Property

        '--------------------------------------------------------------------------
        '   メソッド
        '--------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on a fresh instance
            ' without a NullReferenceException.
            myNumberOfBox = ""
            myMaxNumberOfBox = ""
        End Sub
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCBoxConfigurationSettingオブジェクト</returns>
        Public Function Copy() As CBoxConfigurationSetting
            ' Strings are immutable, so copying the references gives a clone that changes
            ' independently of this instance.
            Dim myClone As New CBoxConfigurationSetting
            With myClone
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            ' objInfo must not be Nothing, because the With block dereferences it. The comparison
            ' is ordinal and case-sensitive. A Nothing field on this side throws, while a Nothing
            ' field on the other side only yields False.
            With objInfo
                If (Not Me.NumberOfBox.Equals(.NumberOfBox)) Then
                    Return False
                End If
                If (Not Me.MaxNumberOfBox.Equals(.MaxNumberOfBox)) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    '''<summary>
    ''' BOX情報を定義するクラス（デバイス操作画面で使用）
    '''</summary>
    <System.Xml.Serialization.XmlType("BoxInfo")> Public Class CBoxInfo

        '--------------------------------------------------------------------------
        '   メンバ変数
        '--------------------------------------------------------------------------
        Private myBoxID As String
        Private myName As String
        ''' <summary>
        ''' Created in the constructor and replaced with a fresh copy by Copy; both Copy and Equals
        ''' dereference it, so it must not be set to Nothing.
        ''' </summary>
        Private myComInf As CCommonBoxInf
        Private myPassword As String
        Private mySearchKey As String
        Private myWellUse As String
        Private myCommunicationPassword As String
        Private myLifeTime As String
        ''' <summary>
        ''' Its UserName is the owner key used by CUserBoxList.ItemByOwner and the BoxOwnerUserName
        ''' column of GetPackageDataRecord; like ComInf, Copy and Equals expect it to be
        ''' non-Nothing.
        ''' </summary>
        Private myCreateInf As CCreateInf
        Private myValidPassword As String

        '--------------------------------------------------------------------------
        '   本体から取得した情報
        '--------------------------------------------------------------------------
        Private myNumberOfFile As String
        Private myServerName As String
        ''' <summary>
        ''' Matched as exact text by CUserBoxList.ItemByTrackID.
        ''' </summary>
        Private myTrackID As String


        ''' <summary>
        ''' These are the only two values the IsGenFormatAutoCnv setter stores, and its getter
        ''' treats only an exact match with COMMON_ON as True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region "プロパティ"
        '--------------------------------------------------------------------------
        '   プロパティ
        '--------------------------------------------------------------------------
        Public Property BoxID() As String
            Get
                ' BoxID is text, but CUserBoxList.GetEmptyBoxId parses it with Convert.ToInt64,
                ' and ItemByBoxId compares it as exact text, so "7" and "007" count as different
                ' boxes there.
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property
        ''' <summary>
        ''' GetPackageDataRecord reads CreateInf.UserName directly, so an instance whose CreateInf
        ''' was set to Nothing cannot be exported.
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property
#End Region

#Region "コレクション内項目の編集状況プロパティ"
        ''' <summary>
        ''' The edit state drives IsEntry, IsEdited, IsError, IsExist and IsDeleted. Copy and Equals
        ''' leave it out, so a clone starts at NotRegistered, and two boxes that differ only in edit
        ''' state compare equal.
        ''' </summary>
        Private myEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

        Public Property EditFlag() As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As DataObjectV66.Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' This string is the stored form of the auto-conversion switch; IsGenFormatAutoCnv offers
        ''' a Boolean view of the same field.
        ''' </summary>
        Private myGenFormatAutoCnv As String

        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property

        '--------------------------------------------------------------------------
        '   メソッド
        '--------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every string starts non-Nothing so Copy and Equals work on a fresh object. The
            ' non-empty defaults are SearchKey "Other", WellUse "False", LifeTime "0" and
            ' GenFormatAutoCnv "Off".
            myBoxID = ""
            myComInf = New CCommonBoxInf
            myPassword = ""
            mySearchKey = "Other"
            myWellUse = "False"
            myCommunicationPassword = ""
            myLifeTime = "0"
            myCreateInf = New CCreateInf
            myValidPassword = ""

            myNumberOfFile = ""
            myServerName = ""
            myTrackID = ""

            'Name属性の初期化を追加
            myName = ""
            ' NotRegistered matches no case in IsEntry or IsError, so a newly built box reports
            ' IsExist False until a caller sets another flag.
            myEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered

            myGenFormatAutoCnv = COMMON_OFF
        End Sub
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCBoxInfoオブジェクト</returns>
        Public Function Copy() As CBoxInfo
            ' The nested ComInf and CreateInf go through their own Copy, so the clone shares no
            ' mutable child objects with this one. The edit flag is not transferred.
            Dim myClone As New CBoxInfo
            With myClone
                .BoxID = Me.BoxID
                .Name = Me.Name
                .ComInf = Me.ComInf.Copy
                .Password = Me.Password
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .CommunicationPassword = Me.CommunicationPassword
                .LifeTime = Me.LifeTime
                .CreateInf = Me.CreateInf.Copy
                .ValidPassword = Me.ValidPassword

                .NumberOfFile = Me.NumberOfFile
                .ServerName = Me.ServerName
                .TrackID = Me.TrackID

                .GenFormatAutoCnv = Me.GenFormatAutoCnv
            End With
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' Compares the same fourteen members that Copy transfers, in that order, so a field
            ' added to one method should be added to the other. objInfo and its ComInf and
            ' CreateInf must be non-Nothing. String members use ordinal, case-sensitive
            ' String.Equals.
            With objInfo
                If (Not Me.BoxID.Equals(.BoxID)) Then
                    Return False
                End If
                If (Not Me.Name.Equals(.Name)) Then
                    Return False
                End If
                If (Not Me.ComInf.Equals(.ComInf)) Then
                    Return False
                End If
                If (Not Me.Password.Equals(.Password)) Then
                    Return False
                End If
                If (Not Me.SearchKey.Equals(.SearchKey)) Then
                    Return False
                End If
                If (Not Me.WellUse.Equals(.WellUse)) Then
                    Return False
                End If
                If (Not Me.CommunicationPassword.Equals(.CommunicationPassword)) Then
                    Return False
                End If
                If (Not Me.LifeTime.Equals(.LifeTime)) Then
                    Return False
                End If
                If (Not Me.CreateInf.Equals(.CreateInf)) Then
                    Return False
                End If
                If (Not Me.ValidPassword.Equals(.ValidPassword)) Then
                    Return False
                End If
                If (Not Me.NumberOfFile.Equals(.NumberOfFile)) Then
                    Return False
                End If
                If (Not Me.ServerName.Equals(.ServerName)) Then
                    Return False
                End If
                If (Not Me.TrackID.Equals(.TrackID)) Then
                    Return False
                End If

                If (Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        '--------------------------------------------------------------------------
        '   本体インポート/エクスポート用
        '--------------------------------------------------------------------------
        ''' <summary>
        ''' パッケージ情報のヘッダ行（特別な意味を持たないデータ#1,...#N,）を返却します。
        ''' </summary>
        ''' <returns>パッケージ情報のヘッダ行</returns>
        Public Shared Function GetPackageHeader() As String
            ' Joins the shared column names with tabs and leaves no trailing tab; with the ten
            ' names added by the shared constructor, the header holds nine tabs.
            Dim myRecord As New System.Text.StringBuilder


            ' The loop stops one short of the end so that the last name can be appended without a
            ' separator; it assumes at least one name, which the shared constructor guarantees
            ' before any shared member runs.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                myRecord.Append(m_PackageDataName(i) & vbTab)
            Next
            myRecord.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return myRecord.ToString()


        End Function

        ''' <summary>
        ''' パッケージ情報のデータ行を返却します。
        ''' </summary>
        ''' <returns>パッケージ情報のデータ行</returns>
        Public Function GetPackageDataRecord() As String
            ' Writes one value for each header column in the same order: BoxID, owner UserName,
            ' two empty owner-server columns, a fixed CreateConditionAuto, Name, Password,
            ' SearchKey and two empty lifetime columns.
            Dim myRecord As New System.Text.StringBuilder
            myRecord.Append(Me.BoxID & vbTab)
            myRecord.Append(Me.CreateInf.UserName & vbTab)
            ' These two empty fields fill the BoxOwnerServerIndex and BoxOwnerDirectServerName
            ' columns.
            myRecord.Append(vbTab)
            myRecord.Append(vbTab)
            ' CreateConditionAuto is always Boolean.TrueString ("True") whatever the box's own
            ' state.
            myRecord.Append(Boolean.TrueString & vbTab)
            ' The BoxInfoBoxName column takes Name, not ComInf.BoxName.
            myRecord.Append(Me.Name & vbTab)
            myRecord.Append(Me.Password & vbTab)
            myRecord.Append(Me.SearchKey & vbTab)
            ' The last two tabs leave BoxInfoLifeTime and BoxInfoLifeTimeMinute empty (the
            ' LifeTime property is not written) and end the row with a tab. The row has ten tabs
            ' against the header's nine, so splitting it on tabs yields an eleventh, empty field.
            myRecord.Append(vbTab)
            myRecord.Append(vbTab)
            Return myRecord.ToString()
        End Function

        ''' <summary>
        ''' The insertion order sets the column order of GetPackageHeader and must stay aligned with
        ''' the field order of GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection  ' パッケージ情報の項目名


        ''' <summary>
        ''' 静的コンストラクタ
        ''' </summary>
        Shared Sub New()
            ' The shared constructor runs once before the first access to a shared member of
            ' CBoxInfo, so GetPackageHeader always sees a filled collection.
            m_PackageDataName = New System.Collections.Specialized.StringCollection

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


#Region "CObjectListに統合"

        '######################################################################
        'CObjectListに統合
        '######################################################################
        Public Function IsEntry() As Boolean
            ' A box counts as an entry when it is registered or has a pending modify, append or
            ' delete. NotRegistered and the two error states return False.
            Select Case (myEditFlag)
                Case Common.CEnumDefine.EEditFlag.Modified, _
                     Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted, _
                     Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            Select Case (myEditFlag)
                ' Unlike IsEntry, this leaves out Registered, so it is True only while a change is
                ' pending; CUserBoxList.IsEdited uses it to detect unsaved edits.
                Case Common.CEnumDefine.EEditFlag.Modified, _
                     Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case (myEditFlag)
                ' Both error variants, including the duplicate case, count as errors;
                ' CUserBoxList.IsError uses this to report whether any item failed.
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' True for any flag listed in IsEntry or IsError; a NotRegistered box is the typical
            ' case that returns False. Or evaluates both sides, which is harmless because both
            ' calls only read the flag.
            Return (Me.IsEntry() Or Me.IsError())
        End Function

        Public Function IsDeleted() As Boolean
            Select Case (myEditFlag)
                ' A Deleted box still counts as an entry, as edited and as existing, so callers
                ' that want live boxes must check this separately.
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the GenFormatAutoCnv string is
        ''' written and read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
Public Property IsGenFormatAutoCnv() As Boolean
            Get
                'Nullリファレンス例外対応
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                    ' Reading also writes: a Nothing or empty value becomes "Off". After a read,
                    ' Equals against an object that still holds "" returns False.
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                ' The match is exact and case-sensitive, so values such as "on" or "True" read as
                ' False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only COMMON_ON or COMMON_OFF, which keeps the string form
                ' within the two values the getter recognises.
                If value Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' 掲示板ボックス一覧を定義するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Casts the stored element back to CBoxInfo; an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException from the underlying list.
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Stores the reference itself, not a copy, and returns the index it landed at.
            Return (Me.List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, which CBoxInfo does not
            ' override, so they find only the same instance, never a field-equal copy.
            Return (Me.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function


        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCBulletinBoardBoxListオブジェクト</returns>
        Public Function Copy() As CBulletinBoardBoxList
            ' Each item is cloned through CBoxInfo.Copy, so the new list keeps the same order and
            ' shares no items with this one.
            Dim myClone As New CBulletinBoardBoxList
            For i As Integer = 0 To Me.Count - 1
                myClone.Add(Me.Item(i).Copy)
            Next
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            ' 数が一致
            If (objInfo Is Nothing) Then
                ' A Nothing argument counts as a mismatch instead of throwing.
                Return False
            End If
            If (Not (objInfo.Count = Me.Count)) Then
                Return False
            End If
            ' 各項目が一致
            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    ' Items are compared by position, so the same boxes in a different order give
                    ' False. The other list's item is the receiver of Equals, so a Nothing element
                    ' there throws.
                    If (Not (.Item(i).Equals(Me.Item(i)))) Then
                        Return False
                    End If
                Next
            End With

            Return True
        End Function


    End Class

    ''' <summary>
    ''' BOX共通情報を定義するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> Public Class CCommonBoxInf

        '--------------------------------------------------------------------------
        '   メンバ変数
        '--------------------------------------------------------------------------
        Private myBoxName As String
        Private myBoxAttribute As CBoxAttribute

        '--------------------------------------------------------------------------
        '   プロパティ
        '--------------------------------------------------------------------------
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property

        '--------------------------------------------------------------------------
        '   メソッド
        '--------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Defaults keep BoxName and BoxAttribute non-Nothing, which Copy and Equals rely on.
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCCommonBoxInfオブジェクト</returns>
        Public Function Copy() As CCommonBoxInf
            ' BoxAttribute is replaced through its own Copy so that the clone gets a separate
            ' attribute object.
            Dim myClone As New CCommonBoxInf
            With myClone
                .BoxName = Me.BoxName
                .BoxAttribute = Me.BoxAttribute.Copy
            End With
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' objInfo must be non-Nothing. BoxName uses ordinal string comparison, and
            ' BoxAttribute defers to CBoxAttribute.Equals.
            With objInfo
                If (Not Me.BoxName.Equals(.BoxName)) Then
                    Return False
                End If
                If (Not Me.BoxAttribute.Equals(.BoxAttribute)) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 作成者及び作成日時を定義するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> _
Public Class CCreateInf

        '--------------------------------------------------------------------------
        '   メンバ変数
        '--------------------------------------------------------------------------
        Private myUserName As String
        Private myCreatorName As String
        Private myTime As Device.Common.CCommonTime

        '--------------------------------------------------------------------------
        '   プロパティ
        '--------------------------------------------------------------------------
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property
        Public Property Time() As Device.Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As Device.Common.CCommonTime)
                myTime = Value
            End Set
        End Property

        '--------------------------------------------------------------------------
        '   メソッド
        '--------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Time starts as a new CCommonTime so that Copy and Equals can call into it on a fresh
            ' object.
            myUserName = ""
            myCreatorName = ""
            myTime = New Device.Common.CCommonTime
        End Sub
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCCreateInfオブジェクト</returns>
        Public Function Copy() As CCreateInf
            ' The two names are immutable strings; Time goes through CCommonTime.Copy so the clone
            ' gets its own time object.
            Dim myClone As New CCreateInf
            With myClone
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                .Time = Me.Time.Copy
            End With
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
            ' objInfo must be non-Nothing; the names compare ordinally and Time defers to
            ' CCommonTime.Equals.
            With objInfo
                If (Not Me.UserName.Equals(.UserName)) Then
                    Return False
                End If
                If (Not Me.CreatorName.Equals(.CreatorName)) Then
                    Return False
                End If
                If (Not Me.Time.Equals(.Time)) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 中継ボックス一覧を定義するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> _
Public Class CRelayBoxList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Works like the bulletin-board list: an index out of range throws, and the value
                ' is cast back to CBoxInfo.
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Stores the given reference and returns its index; IndexOf, Contains and Remove below
            ' match by reference identity only.
            Return (Me.List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function


        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCRelayBoxListオブジェクト</returns>
        Public Function Copy() As CRelayBoxList
            ' Builds an independent list of CBoxInfo clones in the same order.
            Dim myClone As New CRelayBoxList
            For i As Integer = 0 To Me.Count - 1
                myClone.Add(Me.Item(i).Copy)
            Next
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' 数が一致
            If (objInfo Is Nothing) Then
                ' Nothing is a mismatch; otherwise the lists must have equal counts and
                ' position-by-position equal items.
                Return False
            End If
            If (Not (objInfo.Count = Me.Count)) Then
                Return False
            End If
            ' 各項目が一致
            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    ' Order-sensitive, and the other list's item is the receiver, so a Nothing
                    ' element there throws.
                    If (Not (.Item(i).Equals(Me.Item(i)))) Then
                        Return False
                    End If
                Next
            End With

            Return True
        End Function


    End Class

    ''' <summary>
    ''' システムBOX設定情報を定義するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> _
    Public Class CSystemBoxConfiguration

        '--------------------------------------------------------------------------
        '   メンバ変数
        '--------------------------------------------------------------------------
        Private myRevival As CSystemBoxConfigurationSetting
        ''' <summary>
        ''' Each of the five features has its own independent setting object; none shares an
        ''' instance with another.
        ''' </summary>
        Private myPollingSend As CSystemBoxConfigurationSetting
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        Private mySecretDocument As CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting

        '--------------------------------------------------------------------------
        '   プロパティ
        '--------------------------------------------------------------------------
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        '--------------------------------------------------------------------------
        '   メソッド
        '--------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' A separate setting per feature means Copy can clone each one without aliasing.
            myRevival = New CSystemBoxConfigurationSetting
            myPollingSend = New CSystemBoxConfigurationSetting
            myConfirmationPrint = New CSystemBoxConfigurationSetting
            mySecretDocument = New CSystemBoxConfigurationSetting
            myForceMemoryReceive = New CSystemBoxConfigurationSetting
        End Sub
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCSystemBoxConfigurationオブジェクト</returns>
        Public Function Copy() As CSystemBoxConfiguration
            ' Each setting is cloned through CSystemBoxConfigurationSetting.Copy, so the result
            ' shares nothing with this instance.
            Dim myClone As New CSystemBoxConfiguration
            With myClone
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            With objInfo
                ' objInfo must be non-Nothing; the five settings compare in declaration order and
                ' stop at the first difference.
                If (Not Me.Revival.Equals(.Revival)) Then
                    Return False
                End If
                If (Not Me.PollingSend.Equals(.PollingSend)) Then
                    Return False
                End If
                If (Not Me.ConfirmationPrint.Equals(.ConfirmationPrint)) Then
                    Return False
                End If
                If (Not Me.SecretDocument.Equals(.SecretDocument)) Then
                    Return False
                End If
                If (Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive)) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
    ''' <summary>
    ''' システムBOX設定情報のためのシステムBOX設定クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        '--------------------------------------------------------------------------
        '   メンバ変数
        '--------------------------------------------------------------------------
        Private myEnable As String
        ''' <summary>
        ''' Enable and both document counts stay as text, so Equals treats "1" and "01" as
        ''' different.
        ''' </summary>
        Private myNumberOfDocument As String
        Private myMaxNumberOfDocument As String

        '--------------------------------------------------------------------------
        '   プロパティ
        '--------------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        '--------------------------------------------------------------------------
        '   メソッド
        '--------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings keep Equals from dereferencing Nothing on a fresh instance.
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCSystemBoxConfigurationSettingオブジェクト</returns>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' String references are copied directly, which is enough because strings are
            ' immutable.
            Dim myClone As New CSystemBoxConfigurationSetting
            With myClone
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' objInfo must be non-Nothing; all three values compare ordinally and
            ' case-sensitively.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If (Not Me.NumberOfDocument.Equals(.NumberOfDocument)) Then
                    Return False
                End If
                If (Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument)) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' ユーザーボックス一覧を定義するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> _
Public Class CUserBoxList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException; the element is
                ' cast back to CBoxInfo.
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Stores the reference, not a copy; IndexOf, Contains and Remove then match only that
            ' same instance.
            Return (Me.List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function


        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複写されたCUserBoxListオブジェクト</returns>
        Public Function Copy() As CUserBoxList
            ' Deep list copy through CBoxInfo.Copy, keeping order; the clones' edit flags start at
            ' NotRegistered.
            Dim myClone As New CUserBoxList
            For i As Integer = 0 To Me.Count - 1
                myClone.Add(Me.Item(i).Copy)
            Next
            Return myClone
        End Function
        ''' <summary>
        ''' 他のオブジェクトとの比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' 数が一致
            If (objInfo Is Nothing) Then
                ' Nothing is a mismatch; otherwise the counts and then each position must match.
                Return False
            End If
            If (Not (objInfo.Count = Me.Count)) Then
                Return False
            End If
            ' 各項目が一致
            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    ' Position-by-position comparison with the other list's item as receiver, so
                    ' reordered but identical lists are unequal.
                    If (Not (.Item(i).Equals(Me.Item(i)))) Then
                        Return False
                    End If
                Next
            End With

            Return True
        End Function

        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, _
                                      ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' Returns up to MaxCount unused numeric box IDs, lowest first, skipping both this
            ' list's IDs and the given bulletin-board IDs.
            Dim ExistUBIDList As New ArrayList()

            For i As Integer = 0 To Me.Count - 1
                ' Every BoxID must be numeric text; Convert.ToInt64 throws a FormatException for
                ' "" or letters. Values are boxed as Int64 so they can match the Long loop
                ' counter.
                ExistUBIDList.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next

            Dim CreateBoxIDList As New ArrayList()
            ' Scans 1 to 10000 in ascending order. For example, user IDs 1, 2 and 4, bulletin ID 3
            ' and MaxCount 2 give 5 and 6. When the range runs out, fewer IDs come back.
            For i As Long = 1 To 10000
                If Not (ExistUBIDList.Contains(i)) Then
                    ' ArrayList.Contains uses Object.Equals, so bulletin IDs must be boxed Long
                    ' values; an Integer 3 does not equal a Long 3. The list itself must not be
                    ' Nothing.
                    If Not (BulletinBoardBoxIDList.Contains(i)) Then
                        CreateBoxIDList.Add(i)
                        ' The limit is checked only after an ID is added, so a MaxCount of zero or
                        ' less still returns one ID when any is free.
                        If (CreateBoxIDList.Count >= MaxCount) Then
                            Exit For
                        End If
                    End If
                End If
            Next

            Return CreateBoxIDList
        End Function

        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, empty and "0" all mean "no box" and return Nothing without scanning.
            If (boxID Is Nothing) OrElse ("".Equals(boxID)) OrElse ("0".Equals(boxID)) Then
                Return Nothing
            End If

            For Each boxinfo As CBoxInfo In Me.List
                ' Exact ordinal match on BoxID; the first match wins if IDs repeat.
                If (boxID.Equals(boxinfo.BoxID)) Then
                    ' A copy is returned, so changes made by the caller do not reach the list, and
                    ' the copy's edit flag is NotRegistered.
                    Return boxinfo.Copy()
                End If
            Next
            Return Nothing
        End Function

        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' An invalid owner key returns Nothing, while a valid key with no boxes returns an
            ' empty list, so callers must handle both.
            If (ownerUserName Is Nothing) OrElse ("".Equals(ownerUserName)) OrElse ("0".Equals(ownerUserName)) Then
                Return Nothing
            End If

            Dim result As New CUserBoxList
            For Each boxinfo As CBoxInfo In Me.List
                ' Matches CreateInf.UserName exactly and collects copies of every match in list
                ' order.
                If (ownerUserName.Equals(boxinfo.CreateInf.UserName)) Then
                    result.Add(boxinfo.Copy())
                End If
            Next
            Return result
        End Function

        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Same contract as ItemByOwner: Nothing for an invalid key, otherwise a list of
            ' copies, possibly empty, matched by exact TrackID.
            If (trackID Is Nothing) OrElse ("".Equals(trackID)) OrElse ("0".Equals(trackID)) Then
                Return Nothing
            End If

            Dim result As New CUserBoxList
            For Each boxinfo As CBoxInfo In Me.List
                If (trackID.Equals(boxinfo.TrackID)) Then
                    result.Add(boxinfo.Copy())
                End If
            Next
            Return result
        End Function

#Region "コレクション内項目の編集状況プロパティ"
        '--------------------------------------------------------------------------
        '   プロパティ
        '--------------------------------------------------------------------------
        Public Function IsEdited() As Boolean
            ' True as soon as any item has a pending change; an empty list returns False.
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).IsEdited) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsError() As Boolean
            ' True as soon as any item is in an error state; an empty list returns False.
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).IsError) Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

    End Class

End Namespace

Namespace Box

    ''' <summary>
    ''' Box Setting Information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.Box")> _
        Public Class CBoxConfiguration

#Region " Values "
        ''' <summary>
        ''' Relay
        ''' </summary>
        ''' <remarks></remarks>
        Private myRelay As New CBoxConfigurationSetting
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <remarks></remarks>
        Private myUser As New CBoxConfigurationSetting
        ''' <summary>
        ''' Bulletin Board
        ''' </summary>
        ''' <remarks></remarks>
        Private myBulletinBoard As New CBoxConfigurationSetting
#End Region

#Region " Properties "
        ''' <summary>
        ''' Relay
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Relay() As CBoxConfigurationSetting
            Get
                ' Returns the live instance, so changes made through it alter this configuration;
                ' each field starts as a fresh setting from its initializer.
                Return (myRelay)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myRelay = Value
            End Set
        End Property
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property User() As CBoxConfigurationSetting
            Get
                Return (myUser)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myUser = Value
            End Set
        End Property
        ''' <summary>
        ''' Bulletin Board
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BulletinBoard() As CBoxConfigurationSetting
            Get
                Return (myBulletinBoard)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myBulletinBoard = Value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfiguration
            ' Each of the three settings is cloned through CBoxConfigurationSetting.Copy, giving a
            ' result that shares no setting objects with this one.
            Dim objBoxConfiguration As New CBoxConfiguration

            With objBoxConfiguration
                'PROPERTY
                .Relay = Relay.Copy()
                .User = User.Copy()
                .BulletinBoard = BulletinBoard.Copy()
            End With

            Return (objBoxConfiguration)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
            ' objInfo must be non-Nothing. Relay, User and BulletinBoard compare in that order,
            ' and the first mismatch returns False.
            With objInfo
                If Relay.Equals(objInfo.Relay) = False Then Return False
                If User.Equals(objInfo.User) = False Then Return False
                If BulletinBoard.Equals(objInfo.BulletinBoard) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
