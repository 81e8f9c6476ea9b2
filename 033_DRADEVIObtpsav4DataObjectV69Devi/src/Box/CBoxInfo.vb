' Holds the settings of one box as mostly string fields, plus nested CCommonBoxInf and CCreateInf
' objects, in a form XmlSerializer writes under the type name BoxInfo. Copy builds an independent
' instance by copying each string and asking the nested objects for their own copies. Equals walks
' the same fields in order and stops at the first difference. A shared list of column names, built
' once in the static constructor, works with GetPackageHeader and GetPackageDataRecord to produce
' one tab-separated header line and one record line per box. The edit flag drives the IsEntry,
' IsEdited, IsError, IsExist and IsDeleted checks, and two Boolean properties translate the On/Off
' strings for the auto-convert and SMB encryption settings.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine
Namespace Box
    ''' <summary>
    ''' Box情報
    ''' </summary>
    <XmlType(TypeName:="BoxInfo")>
    Public Class CBoxInfo

        '''<summary>Boxのインデックス</summary>
        Private myBoxID As String = ""
        '''<summary>Boxの情報</summary>
        Private myComInf As CCommonBoxInf = New CCommonBoxInf()
        '''<summary>パスワード</summary>
        Private myPassword As String = ""
        '''<summary>キーワード検索機能を使用する(非対応モデルはなし)</summary>
        Private mySearchKey As String = "Other"
        '''<summary>すぐにBoxを使用する</summary>
        Private myWellUse As String = "False"
        '''<summary>Box内プリントジョブに対する認証のためのパスワード</summary>
        Private myCommunicationPassword As String = ""
        '''<summary>寿命 日</summary>
        Private myLifeTime As String = "0"
        '''<summary>Box作成情報</summary>
        Private myCreateInf As CCreateInf = New CCreateInf()
        '''<summary>現在のパスワード</summary>
        Private myValidPassword As String = ""
        '''<summary>蓄積されているファイル数</summary>
        Private myNumberOfFile As String = ""
        '''<summary>サーバ名(TopPage連携用 S/W制御)</summary>
        Private myServerName As String = ""
        '''<summary>トラックID(TopPage連携用 S/W制御)</summary>
        Private myTrackID As String = ""
        '''<summary>Box名</summary>
        Private myName As String = ""

        ' === ADD 2012/11/02 ===============================================================================
        '''<summary>編集フラグ</summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ' ===========================================================================================================

        ''' <summary>一般-形式:自動変換</summary>
        Private myGenFormatAutoCnv As String = COMMON_OFF
        ''' <summary>SMB暗号化通信</summary>
        Private mySmbEncryption As String = COMMON_OFF

        ''' <summary>On</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Off</summary>
        Public Const COMMON_OFF As String = "Off"

        '''<summary>Boxのインデックス</summary>
        Public Property BoxID() As String
            Get
                ' Kept as text. CUserBoxList.GetEmptyBoxId converts it with Convert.ToInt64, so a
                ' value that is not a whole number makes that call throw.
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property

        ' === ADD 2012/11/02 ===============================================================================
        '''<summary>Box名</summary>
        Public Property Name() As String
            Get
                ' GetPackageDataRecord writes this name, not ComInf.BoxName, into the
                ' BoxInfoBoxName column.
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ' ===========================================================================================================

        '''<summary>Boxの情報</summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                ' Copy and Equals both call into this object, so setting it to Nothing makes both
                ' of them throw.
                Return myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property

        '''<summary>パスワード</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        '''<summary>キーワード検索機能を使用する(非対応モデルはなし)</summary>
        Public Property SearchKey() As String
            Get
                ' Defaults to "Other". It is stored and compared as plain text and is never
                ' checked against a fixed set of values.
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        '''<summary>すぐにBoxを使用する</summary>
        Public Property WellUse() As String
            Get
                ' Defaults to the text "False". It is a string, not a Boolean, so "false" and
                ' "False" compare unequal in Equals.
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        '''<summary>Box内プリントジョブに対する認証のためのパスワード</summary>
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property

        '''<summary>寿命 日</summary>
        Public Property LifeTime() As String
            Get
                ' Defaults to "0". GetPackageDataRecord leaves the BoxInfoLifeTime column empty
                ' and does not write this value.
                Return myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property

        '''<summary>Box作成情報</summary>
        Public Property CreateInf() As CCreateInf
            Get
                ' GetPackageDataRecord reads UserName from this object and
                ' CUserBoxList.ItemByOwner matches owners against it, so it must not be Nothing.
                Return myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property

        '''<summary>現在のパスワード</summary>
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property

        '''<summary>蓄積されているファイル数</summary>
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property

        '''<summary>サーバ名(TopPage連携用 S/W制御)</summary>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property

        '''<summary>トラックID(TopPage連携用 S/W制御)</summary>
        Public Property TrackID() As String
            Get
                ' CUserBoxList.ItemByTrackID selects boxes by an exact, case-sensitive match on
                ' this value.
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

        ' === ADD 2012/11/02 ===============================================================================
        '''<summary>編集フラグ</summary>
        Public Property EditFlag() As EEditFlag
            Get
                ' Starts as NotRegistered. The IsEntry, IsEdited, IsError, IsExist and IsDeleted
                ' checks read the backing field directly. Copy carries the flag over, but Equals
                ' does not compare it.
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ' ===========================================================================================================

#Region "RC連携"
        ''' <summary>一般-形式:自動変換</summary>
        Public Property GenFormatAutoCnv() As String
            Get
                ' This string is the form that gets serialized. IsGenFormatAutoCnv is a Boolean
                ' view over the same field and is excluded from XML.
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property

#End Region

        ''' <summary>SMB暗号化通信</summary>
        Public Property SmbEncryption() As String
            Get
                ' The serialized On/Off text behind IsSmbEncryption. Any other text is kept until
                ' the Boolean setter overwrites it.
                Return mySmbEncryption
            End Get
            Set(ByVal value As String)
                mySmbEncryption = value
            End Set
        End Property

        '''<summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>クローン結果</returns>
        Public Function Copy() As CBoxInfo
            ' Strings are shared by reference, which is enough because they are immutable. The two
            ' nested objects are duplicated through their own Copy, so edits to the copy's ComInf
            ' or CreateInf do not reach this instance.
            Dim objInfo As New CBoxInfo
            With objInfo

                .BoxID = Me.BoxID
                ' === ADD 2012/11/02 ===============================================================================
                .Name = Me.Name
                ' ===========================================================================================================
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
                ' The edit flag travels with the copy, so a copied box gives the same IsEdited and
                ' IsError results as its source.
                .EditFlag = Me.EditFlag
#Region "Added"
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
#End Region
                ' UPD 2016/02/02 SMB暗号化通信追加
                .SmbEncryption = Me.SmbEncryption
            End With 'objInfo
            Return objInfo
        End Function

        '''<summary>
        ''' 等価比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価、False:不一致</returns>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' This overloads Object.Equals rather than overriding it, so ArrayList lookups such as
            ' IndexOf and Contains in the list classes still compare by reference. objInfo must
            ' not be Nothing, because the first member read through the With block would throw.
            ' Each comparison is an ordinal, case-sensitive String.Equals called on this instance,
            ' so a field left Nothing here also throws.
            With objInfo

                If Me.BoxID.Equals(.BoxID) = False Then Return False

                ' === ADD 2012/11/02 ===============================================================================
                If Me.Name.Equals(.Name) = False Then Return False
                ' ===========================================================================================================

                If Me.ComInf.Equals(.ComInf) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.SearchKey.Equals(.SearchKey) = False Then Return False
                If Me.WellUse.Equals(.WellUse) = False Then Return False
                If Me.CommunicationPassword.Equals(.CommunicationPassword) = False Then Return False
                If Me.LifeTime.Equals(.LifeTime) = False Then Return False
                If Me.CreateInf.Equals(.CreateInf) = False Then Return False
                If Me.ValidPassword.Equals(.ValidPassword) = False Then Return False
                If Me.NumberOfFile.Equals(.NumberOfFile) = False Then Return False
                If Me.ServerName.Equals(.ServerName) = False Then Return False
                If Me.TrackID.Equals(.TrackID) = False Then Return False
#Region "Added"
                If Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) = False Then Return False
#End Region
                ' UPD 2016/02/02 SMB暗号化通信追加
                If Me.SmbEncryption.Equals(.SmbEncryption) = False Then Return False
            End With 'objInfo
            ' Reached only when every checked field matched. EditFlag is not compared, so two
            ' boxes that differ only in edit state count as equal.
            Return True
        End Function

        ''' <summary>
        ''' Returns the shared collection itself, so anything a caller adds or removes changes the
        ''' header produced for every box afterwards.
        ''' </summary>
        Public Shared ReadOnly Property PackageDataName() As Specialized.StringCollection
            Get
                Return m_PackageDataName
            End Get
        End Property
        Private Shared m_PackageDataName As Specialized.StringCollection
        ''' <summary>
        ''' Runs once, before the class is first used. It fixes the ten column names in the same
        ''' order that GetPackageDataRecord writes its values.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New Specialized.StringCollection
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

        Public Shared Function GetPackageHeader() As String
            Dim strResult As New System.Text.StringBuilder
            ' Appends every name except the last with a tab after it, then appends the last name
            ' with no tab, so ten names produce nine separators. The collection must hold at least
            ' one name, because an empty one would make Item(-1) throw.
            For Index As Integer = 0 To m_PackageDataName.Count - 2
                strResult.Append(m_PackageDataName.Item(Index) + vbTab)
            Next
            strResult.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return strResult.ToString()
        End Function
        ''' <summary>
        ''' Writes the values in the header's column order, each followed by a tab. For example, ID
        ''' "5", owner "user1", name "Scan", an empty password and search key "Other" give 5, user1,
        ''' two empty columns, True, Scan, an empty column, Other and two empty columns. Values are
        ''' appended as they are, so a tab inside a value adds an extra column.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim strResult As New System.Text.StringBuilder
            strResult.Append(Me.BoxID() + vbTab)
            strResult.Append(Me.CreateInf.UserName() + vbTab)
            ' The owner server index and direct server name columns are always left empty.
            strResult.Append(vbTab)
            strResult.Append(vbTab)
            ' CreateConditionAuto is always written as Boolean.TrueString, "True", whatever the
            ' box's own data holds.
            strResult.Append(Boolean.TrueString + vbTab)
            strResult.Append(Me.Name() + vbTab)
            strResult.Append(Me.Password() + vbTab)
            strResult.Append(Me.SearchKey() + vbTab)
            ' BoxInfoLifeTime and BoxInfoLifeTimeMinute are written empty. The LifeTime property
            ' is not used here.
            strResult.Append(vbTab)
            strResult.Append(vbTab)
            Return strResult.ToString

        End Function

        ''' <summary>
        ''' True for a box that is registered unchanged or marked modified, appended or deleted. Any
        ''' other flag, including the default NotRegistered and the error flags, gives False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' The same set as IsEntry minus Registered, so only boxes with a pending change count as
        ''' edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for either error state, including the duplicate error. CUserBoxList.IsError reports
        ''' True if any one box returns True here.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Uses the non-short-circuit Or, so both checks always run. Only flags outside both
            ' groups, such as NotRegistered, give False.
            Return IsEntry() Or IsError()
        End Function
        ''' <summary>
        ''' Deleted boxes still count in IsEntry and IsExist, so this is the check that tells them
        ''' apart.
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' RC連携区分
        ''' </summary>
#Region "RC連携"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of serialization, so the On/Off string in
        ''' GenFormatAutoCnv stays the only stored form.
        ''' </summary>
        <XmlIgnore()> Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' Reading turns a Nothing or empty field into "Off" and writes it back, so
                ' GenFormatAutoCnv and Equals see "Off" afterwards instead of the empty value.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) = True Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                ' The match is case-sensitive: only the exact text "On" gives True, so "on" or
                ' "ON" read as False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores one of the two constants, replacing whatever other text
                ' deserialization may have loaded.
                If value = True Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
#End Region

        ''' <summary>
        ''' SMB暗号化通信
        ''' </summary>
        <XmlIgnore()> Public Property IsSmbEncryption() As Boolean
            Get
                ' Applies the same Nothing-or-empty-to-"Off" write-back and the same
                ' case-sensitive "On" test as IsGenFormatAutoCnv, here to the SMB encryption
                ' field.
                If String.IsNullOrEmpty(mySmbEncryption) = True Then
                    mySmbEncryption = COMMON_OFF
                End If
                If mySmbEncryption.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySmbEncryption = COMMON_ON
                Else
                    mySmbEncryption = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
