' Describes one box: its ID, name, passwords, search key, lifetime, a nested CCommonBoxInf and
' CCreateInf, and an edit-state flag. Copy makes a deep copy by calling the nested types' own
' Copy, and the typed Equals compares field by field, calling the nested Equals. A shared list of
' column names and GetPackageDataRecord produce tab-separated header and data rows for bulk owner
' changes, in the same column order. The Is* functions classify the edit flag, and two Boolean
' wrappers map the "On"/"Off" strings, which stay the serialized form.
Imports System
Imports System.Xml.Serialization

Namespace Box
    <XmlType(TypeName:="BoxInfo")>
    Public Class CBoxInfo

#Region "フィールド"

        ''' <summary>
        ''' BoxID is kept as text. CUserBoxList.GetEmptyBoxId reads it as a number through
        ''' Convert.ToInt64, while ItemByBoxId matches it as exact text.
        ''' </summary>
        Private myBoxID As String

        Private myName As String

        ''' <summary>
        ''' Created in the constructor and replaced with a separate object by Copy. Copy and Equals
        ''' call into it without a check, so it must not be set to Nothing.
        ''' </summary>
        Private myComInf As CCommonBoxInf
        Private myPassword As String

        ''' <summary>
        ''' Starts as "Other" and is written as the eighth column of the package record.
        ''' </summary>
        Private mySearchKey As String

        Private myWellUse As String

        Private myCommunicationPassword As String

        ''' <summary>
        ''' Lifetime kept as text, starting at "0". The package record leaves its columns empty
        ''' instead of using this value.
        ''' </summary>
        Private myLifeTime As String

        ''' <summary>
        ''' Owned the same way as myComInf. Its UserName is the owner key used by
        ''' CUserBoxList.ItemByOwner and is the second column of the package record.
        ''' </summary>
        Private myCreateInf As CCreateInf

        Private myValidPassword As String

        Private myNumberOfFile As String

        Private myServerName As String
        Private myTrackID As String
        ''' <summary>
        ''' The only input to IsEntry, IsEdited, IsError, IsDeleted and, through them, IsExist.
        ''' </summary>
        Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

        ''' <summary>
        ''' Holds COMMON_ON or COMMON_OFF as text. The IsGenFormatAutoCnv and IsSmbEncryption
        ''' wrappers read and write these two fields.
        ''' </summary>
        Private myGenFormatAutoCnv As String
        Private mySmbEncryption As String

#End Region

#Region "定数"
        ''' <summary>
        ''' The wrapper getters compare against these constants case-sensitively, so a stored "on"
        ''' or "ON" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "プロパティ"

        ''' <summary>
        ''' ボックスID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal value As String)
                myBoxID = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 共通情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ComInf() As CCommonBoxInf
            Get
                ' Returns the owned instance itself, not a copy, so changes made through the
                ' returned reference change this box.
                Return myComInf
            End Get
            Set(ByVal value As CCommonBoxInf)
                myComInf = value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' 検索キー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>
        ''' 使用状況
        ''' </summary>
        ''' <value>"True"="使用中" "False"="未使用"</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                ' Kept as the text "True" or "False", not as a Boolean, and compared as text by
                ' Equals.
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        ''' <summary>
        ''' 通信時パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal value As String)
                myCommunicationPassword = value
            End Set
        End Property

        ''' <summary>
        ''' 寿命
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス作成情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal value As CCreateInf)
                myCreateInf = value
            End Set
        End Property

        ''' <summary>
        ''' 削除に適用されるボックスパスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal value As String)
                myValidPassword = value
            End Set
        End Property


        ''' <summary>
        ''' 格納されている文書数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal value As String)
                myNumberOfFile = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザID(1Byte英数印字可能文字 ≦ 11Byte)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackID() As String
            Get
                ' CUserBoxList.ItemByTrackID matches this value as exact text.
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property

        ''' <summary>
        ''' EditFlag is copied by Copy but not compared by Equals.
        ''' </summary>
        Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized string form of the flag. Any value other than exactly COMMON_ON reads as off
        ''' through IsGenFormatAutoCnv.
        ''' </summary>
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized string form read by IsSmbEncryption. The same exact-match rule applies.
        ''' </summary>
        Public Property SmbEncryption() As String
            Get
                Return mySmbEncryption
            End Get
            Set(ByVal Value As String)
                mySmbEncryption = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string field starts non-Nothing and both nested objects are created, so Copy
            ' and Equals can run on a new instance without null checks. Two new instances compare
            ' equal.
            Me.myBoxID = ""
            Me.myComInf = New CCommonBoxInf
            Me.myPassword = ""
            ' Not every default is empty: SearchKey starts as "Other", WellUse as "False" and
            ' LifeTime as "0".
            Me.mySearchKey = "Other"
            Me.myWellUse = "False"
            Me.myCommunicationPassword = ""
            Me.myLifeTime = "0"
            Me.myCreateInf = New CCreateInf
            Me.myValidPassword = ""
            Me.myNumberOfFile = ""
            Me.myServerName = ""
            Me.myTrackID = ""
            Me.myName = ""
            ' With NotRegistered, IsEntry, IsEdited, IsError, IsExist and IsDeleted all return
            ' False until the flag changes.
            Me.myEditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            ' Starting both switches as "Off" makes the Boolean wrappers read False on a new box.
            myGenFormatAutoCnv = COMMON_OFF
            mySmbEncryption = COMMON_OFF
        End Sub

        ''' <summary>
        ''' EditFlag is carried over. ComInf and CreateInf go through their own Copy.
        ''' </summary>
        Public Function Copy() As CBoxInfo
            ' Strings are immutable, so assigning them shares nothing mutable. Only the two nested
            ' objects need copies of their own.
            Dim obj As New CBoxInfo
            With obj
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
                .EditFlag = Me.EditFlag
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
                .SmbEncryption = Me.SmbEncryption
            End With

            Return obj
        End Function

#End Region

#Region "Equals関数"

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            Dim objData As CBoxInfo

            ' あらかじめキャストをしてしまう
            objData = objInfo

            ' Compares in declaration order and returns False at the first field that differs.
            ' String comparisons are ordinal and case-sensitive, so "Box" and "box" differ.
            ' objInfo must be non-Nothing, and so must each of Me's string fields, since Equals is
            ' called on them.
            If Not Me.BoxID.Equals(objData.BoxID) Then Return False
            If Not Me.Name.Equals(objData.Name) Then Return False
            ' Calls CCommonBoxInf.Equals, which compares the box name and then the attribute.
            If Not Me.ComInf.Equals(objData.ComInf) Then Return False
            If Not Me.Password.Equals(objData.Password) Then Return False
            If Not Me.SearchKey.Equals(objData.SearchKey) Then Return False
            If Not Me.WellUse.Equals(objData.WellUse) Then Return False
            If Not Me.CommunicationPassword.Equals(objData.CommunicationPassword) Then Return False
            If Not Me.LifeTime.Equals(objData.LifeTime) Then Return False
            ' Calls CCreateInf.Equals, which compares the owner, the creator and the time.
            If Not Me.CreateInf.Equals(objData.CreateInf) Then Return False
            If Not Me.ValidPassword.Equals(objData.ValidPassword) Then Return False
            If Not Me.NumberOfFile.Equals(objData.NumberOfFile) Then Return False
            If Not Me.ServerName.Equals(objData.ServerName) Then Return False
            If Not Me.TrackID.Equals(objData.TrackID) Then Return False
            ' The two switch strings are compared as stored text. A field left as Nothing by a
            ' direct set must be normalized, for example by reading its wrapper property, before
            ' this call can succeed.
            If Not Me.GenFormatAutoCnv.Equals(objData.GenFormatAutoCnv) Then Return False
            If Not Me.SmbEncryption.Equals(objData.SmbEncryption) Then Return False

            objData = Nothing
            Return True
        End Function

#End Region

#Region "オーナー一括変更用データ"

        ''' <summary>
        ''' ヘッダ項目
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection()
        ''' <summary>
        ''' The shared constructor runs once before the class is first used, so the header list
        ''' always holds these ten names when GetPackageHeader runs. The order here must match the
        ''' order of the values in GetPackageDataRecord.
        ''' </summary>
        Shared Sub New()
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
            Dim returnValue As New System.Text.StringBuilder
            ' Writes names 0 to Count-2, each followed by a tab, and then the last name with no
            ' tab. With ten names that gives nine tabs and no tab at the end.
            For index As Integer = 0 To m_PackageDataName.Count - 2
                returnValue.Append(m_PackageDataName.Item(index) & vbTab)
            Next
            ' Relies on the list being non-empty, which the shared constructor ensures.
            returnValue.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return returnValue.ToString
        End Function

        Public Function GetPackageDataRecord() As String
            Dim returnValue As New System.Text.StringBuilder
            ' Each of the ten values is followed by a tab, so the row ends with a tab. Example:
            ' BoxID "12", owner "user1", Name "box", Password "" and SearchKey "Other" give 12,
            ' user1, empty, empty, True, box, empty, Other, empty, empty, each followed by a tab.
            returnValue.Append(Me.BoxID & vbTab)
            returnValue.Append(Me.CreateInf.UserName & vbTab)
            ' The two owner server columns, BoxOwnerServerIndex and BoxOwnerDirectServerName, are
            ' written empty.
            returnValue.Append(vbTab)
            returnValue.Append(vbTab)
            ' CreateConditionAuto is always Boolean.TrueString, which is "True".
            returnValue.Append(Boolean.TrueString & vbTab)

            returnValue.Append(Me.Name & vbTab)
            returnValue.Append(Me.Password & vbTab)
            returnValue.Append(Me.SearchKey & vbTab)
            ' The BoxInfoLifeTime and BoxInfoLifeTimeMinute columns are written empty.
            returnValue.Append(vbTab)
            returnValue.Append(vbTab)

            Return returnValue.ToString
        End Function


#End Region

        ''' <summary>
        ''' 登録(リスト作成後)されている情報か確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry here but not in IsEdited. NotRegistered and the two
            ' error flags fall through to Case Else.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Appended, _
                    Device.Common.CEnumDefine.EEditFlag.Deleted, _
                    Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されている情報か確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' The same set as IsEntry without Registered, so only Modified, Appended or Deleted
            ' count as edits.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Appended, _
                    Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラー状態のリストであるかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags. They do not overlap the IsEntry set, so IsExist is True
            ' when either kind of state holds.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                    Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' リストに存在するかを否か返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, but neither has side effects, so the result is the same as
            ' with OrElse.
            Return Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>
        ''' 削除されている情報か確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' A Deleted box still counts as existing, because IsEntry, and so IsExist, also return
            ' True for it.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so only the string field is serialized.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' When the field is Nothing or empty, the getter writes COMMON_OFF back. Reading
                ' the property therefore changes the stored string, and with it what Equals and
                ' serialization see.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) = True Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores one of the two constants, so a value set through this
                ' property reads back unchanged.
                If value Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same mapping as IsGenFormatAutoCnv, applied to mySmbEncryption and likewise excluded
        ''' from XML.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsSmbEncryption() As Boolean
            Get
                ' Normalizes Nothing or empty to COMMON_OFF as a side effect, like the other
                ' wrapper.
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
                ' Storing only the two constants keeps the string exactly COMMON_ON or COMMON_OFF,
                ' so Equals between two boxes set this way compares like with like.
                If value Then
                    mySmbEncryption = COMMON_ON
                Else
                    mySmbEncryption = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
