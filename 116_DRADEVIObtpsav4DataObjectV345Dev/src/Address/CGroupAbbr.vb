' Models one group address entry: its group number, name, send group (scan or fax), the list of
' member address numbers, access rights, model, display type and icon, plus an EditFlag that
' tracks its registration state. Copy and Equals cover the content fields, and the IsEntry,
' IsEdited, IsError and IsExist helpers turn EditFlag into yes-or-no answers. SetDefault puts the
' fields back to their start values. A shared, ordered list of column names drives a tab-separated
' package export: GetPackageHeader writes the header row and GetPackageDataRecord writes one row
' per group in the same column order.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace Address
    ''' <summary>グループAbbr情報</summary>
    <System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr
        ''' <summary>メールグループ番号</summary>
        Public Property GroupAbbrNo() As String
            Get
                Return (myGroupAbbrNo)
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string; DispGroupAbbrNo zero-pads it only when it is numeric.
        ''' </summary>
        Private myGroupAbbrNo As String = ""
        ''' <summary>アドレス名称</summary>
        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Private myName As String = ""
        ''' <summary>送信機能種別</summary>
        Public Property SendGroup() As String
            Get
                Return (mySendGroup)
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        Private mySendGroup As String = ""
        ''' <summary>アドレスナンバーリスト <see cref="Address.Parameter.CAbbrNoList"></see></summary>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As Address.Parameter.CAbbrNoList
            Get
                Return (myAbbrNoList)
            End Get
            Set(ByVal Value As Address.Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        Private myAbbrNoList As New Address.Parameter.CAbbrNoList
        ''' <summary>データ編集種別 <see cref="Device.Common.CEnumDefine.EEditFlag"></see></summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' New groups start as NotRegistered, so IsEntry, IsEdited and IsError are all False until
        ''' the flag is changed.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>対象機種</summary>
        Public Property Model() As String
            Get
                Return (myModel)
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        ''' <summary>
        ''' The only two model strings that WhatIsMyTargetModel maps; the model defaults to
        ''' Monochrome.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        Private myModel As String = Model_Monochrome
        ''' <summary>参照権限 <see cref="Address.Parameter.CReferLicence"></see></summary>
        Public Property ReferLicence() As Address.Parameter.CReferLicence
            Get
                Return (myReferLicence)
            End Get
            Set(ByVal Value As Address.Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        Private myReferLicence As New Address.Parameter.CReferLicence
        ''' <summary>アドレス種別</summary>
        Public Property AddressKind() As String
            Get
                Return (myAddressKind)
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        Private myAddressKind As String = ""
        ''' <summary>表示形式</summary>
        Public Property ImageType() As String
            Get
                Return (myImageType)
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        ''' <summary>
        ''' SendGroup is matched against the SCAN and FAX strings case-sensitively, LENGTH_NUMBER is
        ''' the pad width for display numbers, and the image type defaults to IMAGE_ICON.
        ''' </summary>
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        Public Const LENGTH_NUMBER As Integer = 3
        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        Private myImageType As String = IMAGE_ICON
        ''' <summary>アイコン情報
        ''' </summary>
        Public Property IconID() As String
            Get
                Return (myIconID)
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property

        ''' <summary>
        ''' The default icon ID, which SetDefault also restores.
        ''' </summary>
        Private myIconID As String = "1"

        ''' <summary>ディープコピー（Equals(this.Copy())は必ずTrueとなる）</summary>
        ''' <returns></returns>
        Public Function Copy() As CGroupAbbr
            ' EditFlag is copied, but Equals does not compare it. The member list and the access
            ' rights go through their own Copy, so the result does not share them with this
            ' instance.
            Dim result As New CGroupAbbr
            With result
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return (result)
        End Function
        ''' <summary>内容が等しいか？（暗黙ではこれを用いてください）</summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' EditFlag is not compared, so two groups that differ only in edit state count as
            ' equal. A null objInfo throws.
            With objInfo
                If Me.GroupAbbrNo.Equals(.GroupAbbrNo) = False Then
                    Return (False)
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return (False)
                End If
                If Me.SendGroup.Equals(.SendGroup) = False Then
                    Return (False)
                End If
                If Me.AbbrNoList.Equals(.AbbrNoList) = False Then
                    Return (False)
                End If
                If Me.Model.Equals(.Model) = False Then
                    Return (False)
                End If
                If Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return (False)
                End If
                If Me.AddressKind.Equals(.AddressKind) = False Then
                    Return (False)
                End If
                If Me.ImageType.Equals(.ImageType) = False Then
                    Return (False)
                End If
                If Me.IconID.Equals(.IconID) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
        ''' <summary>デフォルト値を設定します</summary>
        ''' <param name="_DoInit">初期化を行うか？EditFlagのリセット</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' When _DoInit is True the group number and EditFlag are also reset; otherwise the
            ' group keeps its identity and registration state and only its content goes back to
            ' defaults.
            If (_DoInit = True) Then
                myGroupAbbrNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            mySendGroup = ""
            ' A new list replaces the old one instead of clearing it, so a list a caller got
            ' earlier keeps its items.
            myAbbrNoList = New Address.Parameter.CAbbrNoList
            myModel = Model_Monochrome
            ' Resets the same access-rights instance in place, so anyone holding a reference to it
            ' sees the reset values.
            myReferLicence.SetDefault()
            ' The reset value is "Public", while a newly built object starts with an empty
            ' AddressKind.
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub
        ''' <summary>表示用メールグループ番号</summary>
        ''' <returns></returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' A numeric number is padded to three digits with leading zeros, so "7" shows as
                ' "007" and "1234" stays as it is; a non-numeric or empty number shows as an empty
                ' string.
                If IsNumeric(myGroupAbbrNo) = True Then
                    Return (myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c))
                Else
                    Return ("")
                End If
            End Get
        End Property
        ''' <summary>登録（未確定を含む）済アドレスか？</summary>
        ''' <returns></returns>
        Public Function IsEntry() As Boolean
            ' Pending states count as entered as well as Registered: Modified, Appended and
            ' Registered all return True.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
        ''' <summary>変更(未確定だが反映対象となりうる)があったか？</summary>
        ''' <returns></returns>
        Public Function IsEdited() As Boolean
            ' Deleted counts as an edit because it is a pending change, while a plain Registered
            ' entry does not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
        ''' <summary>エラーが発生しているか？</summary>
        ''' <returns></returns>
        Public Function IsError() As Boolean
            ' Both error states count, including the duplicate-number error.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
        ''' <summary>確定あるいは未確定データがか？</summary>
        ''' <returns></returns>
        Public Function IsExist() As Boolean
            ' Or evaluates both checks, so an entry that is entered or in error counts as present;
            ' NotRegistered and Deleted do not.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' 送信機能の種類を調べる
        ''' </summary>
        ''' <returns>送信機能の種類</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Case-sensitive match on the stored string; anything other than the exact SCAN or FAX
            ' value, including empty, maps to DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' 送信機能種類は自分はが送信か調べる
        ''' </summary>
        ''' <returns>送信機能種類が送信の場合 : true 送信機能種類が送信じゃない場合 : false</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 送信機能種類は自分はがFaxか調べる
        ''' </summary>
        ''' <returns>送信機能種類がFaxの場合 : true 送信機能種類がどれでもない場合 : false</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 対象機種は何か？
        ''' </summary>
        ''' <returns>対象機種は何かを表す型の値</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            ' Maps the stored model string to the enum for the two known values.
            Select Case myModel
                Case Model_Monochrome
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

#Region "パッケージデータメソッド"
        ''' <summary>
        ''' Shared by all instances and filled once by the shared constructor. Its order sets the
        ''' header column order, which GetPackageDataRecord must follow.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        Shared Sub New()
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList")
        End Sub

        ''' <summary>
        ''' Adds a tab after every name but the last and then appends the last one alone, so the
        ''' seven names give six tabs and no trailing tab.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim retStr As New System.Text.StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                retStr.Append(m_PackageDataName(i) + vbTab)
            Next
            retStr.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return retStr.ToString
        End Function
        ''' <summary>
        ''' Writes fields in header order: number, name, the fixed text "Send" in the SendGroup
        ''' column whatever SendGroup holds, the three access-rights values, then the member
        ''' numbers.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim retStr As New System.Text.StringBuilder
            retStr.Append(Me.GroupAbbrNo + vbTab)
            retStr.Append(Me.Name + vbTab)
            retStr.Append("Send" + vbTab)
            retStr.Append(Me.ReferLicence.UseReferLicence + vbTab)
            retStr.Append(Me.ReferLicence.ReferGroupNo + vbTab)
            retStr.Append(Me.ReferLicence.ReferPossibleLevel + vbTab)

            ' Member numbers are joined with colons and without a trailing separator, so
            ' ["001","005"] becomes "001:005".
            Dim tmpStr = New System.Text.StringBuilder
            For i As Integer = 0 To Me.AbbrNoList.Count - 2
                tmpStr.Append(Me.AbbrNoList(i) + ":")
            Next
            ' Guards the last append, so an empty member list leaves the final column empty
            ' instead of reading index -1.
            If Me.AbbrNoList.Count > 0 Then
                tmpStr.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If

            retStr.Append(tmpStr.ToString)
            Return retStr.ToString
        End Function
#End Region
    End Class

End Namespace
