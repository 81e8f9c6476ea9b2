' Models one box as string settings plus two nested objects: the creator data (CCreateInf) and the
' common name and attribute block (CCommonBoxInf). An EditFlag records the entry's edit state.
' Copy builds a clone, Equals compares the data fields in a fixed order, and the Is* functions
' sort EditFlag into entry, edited, error, existing and deleted groups. A shared list of column
' names and a per-instance record builder produce tab-separated lines whose columns line up by
' position. IsGenFormatAutoCnv gives a Boolean view over the GenFormatAutoCnv string, and that
' string is the form that is serialized.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common

Namespace Box
    ''' <summary>
    ''' One box entry, used by the user, bulletin board and relay lists. Copy and Equals cover the
    ''' same fields, except EditFlag, which only Copy carries.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="BoxInfo")> Public Class CBoxInfo

#Region " Field "
        Private myBoxID As String
        Private myName As String
        Private myComInf As CCommonBoxInf
        Private myPassword As String
        Private mySearchKey As String
        Private myWellUse As String
        Private myCommunicationPassword As String
        Private myLifeTime As String
        Private myCreateInf As CCreateInf
        Private myValidPassword As String
        Private myNumberOfFile As String
        Private myServerName As String
        Private myTrackID As String
        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError, IsExist and IsDeleted. A new instance starts at
        ''' NotRegistered, which none of these functions count, so all of them return False for it.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Holds the text On or Off through COMMON_ON and COMMON_OFF; IsGenFormatAutoCnv reads and
        ''' writes it as a Boolean.
        ''' </summary>
        Private myGenFormatAutoCnv As String

        ''' <summary>
        ''' These are the only two values the IsGenFormatAutoCnv setter writes. The getter treats
        ''' only an exact, case-sensitive match of COMMON_ON as True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region " Properties "
        Public Property BoxID() As String
            Set(value As String)
                myBoxID = value
            End Set
            Get
                Return myBoxID
            End Get
        End Property

        Public Property Name() As String
            Set(value As String)
                myName = value
            End Set
            Get
                Return myName
            End Get
        End Property

        Public Property ComInf() As CCommonBoxInf
            Set(value As CCommonBoxInf)
                myComInf = value
            End Set
            Get
                Return myComInf
            End Get
        End Property

        Public Property Password() As String
            Set(value As String)
                myPassword = value
            End Set
            Get
                Return myPassword
            End Get
        End Property

        Public Property SearchKey() As String
            Set(value As String)
                mySearchKey = value
            End Set
            Get
                Return mySearchKey
            End Get
        End Property

        Public Property WellUse() As String
            Set(value As String)
                myWellUse = value
            End Set
            Get
                Return myWellUse
            End Get
        End Property

        Public Property CommunicationPassword() As String
            Set(value As String)
                myCommunicationPassword = value
            End Set
            Get
                Return myCommunicationPassword
            End Get
        End Property

        Public Property LifeTime() As String
            Set(value As String)
                myLifeTime = value
            End Set
            Get
                Return myLifeTime
            End Get
        End Property

        Public Property CreateInf() As CCreateInf
            Set(value As CCreateInf)
                myCreateInf = value
            End Set
            Get
                Return myCreateInf
            End Get
        End Property

        Public Property ValidPassword() As String
            Set(value As String)
                myValidPassword = value
            End Set
            Get
                Return myValidPassword
            End Get
        End Property

        Public Property NumberOfFile() As String
            Set(value As String)
                myNumberOfFile = value
            End Set
            Get
                Return myNumberOfFile
            End Get
        End Property

        Public Property ServerName() As String
            Set(value As String)
                myServerName = value
            End Set
            Get
                Return myServerName
            End Get
        End Property

        Public Property TrackID() As String
            Set(value As String)
                myTrackID = value
            End Set
            Get
                Return myTrackID
            End Get
        End Property
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Set(value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property
        Public Property GenFormatAutoCnv() As String
            Set(value As String)
                myGenFormatAutoCnv = value
            End Set
            Get
                Return myGenFormatAutoCnv
            End Get
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Every string field gets a non-Nothing value and both nested objects are created, so
        ''' Equals and Copy can run on an untouched instance. Note the non-empty defaults: SearchKey
        ''' "Other", WellUse "False", LifeTime "0" and GenFormatAutoCnv Off.
        ''' </summary>
        Public Sub New()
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
            myName = ""
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myGenFormatAutoCnv = COMMON_OFF
        End Sub
#End Region

#Region " CopyFrom "
        ''' <summary>
        ''' ComInf and CreateInf go through their own Copy so the clone does not share them.
        ''' EditFlag is carried over.
        ''' </summary>
        Public Function Copy() As CBoxInfo
            Dim objInfo As New CBoxInfo
            With objInfo
                .BoxID = BoxID
                .Name = Name
                ' Copy throws if ComInf or CreateInf has been set to Nothing, because each is
                ' copied through a member call.
                .ComInf = ComInf.Copy()
                .Password = Password
                .SearchKey = SearchKey
                .WellUse = WellUse
                .CommunicationPassword = CommunicationPassword
                .LifeTime = LifeTime
                .CreateInf = CreateInf.Copy()
                .ValidPassword = ValidPassword
                .NumberOfFile = NumberOfFile
                .ServerName = ServerName
                .TrackID = TrackID
                .EditFlag = EditFlag
                .GenFormatAutoCnv = GenFormatAutoCnv

            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Stops at the first field that differs. objInfo and each compared field on this side must
        ''' be non-Nothing, since each check calls Equals on this instance's value. Strings compare
        ''' as exact text, so BoxID "12" and "012" are unequal. ComInf and CreateInf use their own
        ''' typed Equals overloads.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean

            With objInfo
                If Not BoxID.Equals(.BoxID) Then
                    Return False
                End If

                If Not Name.Equals(.Name) Then
                    Return False
                End If

                If Not ComInf.Equals(.ComInf) Then
                    Return False
                End If

                If Not Password.Equals(.Password) Then
                    Return False
                End If

                If Not SearchKey.Equals(.SearchKey) Then
                    Return False
                End If

                If Not WellUse.Equals(.WellUse) Then
                    Return False
                End If

                If Not CommunicationPassword.Equals(.CommunicationPassword) Then
                    Return False
                End If

                If Not LifeTime.Equals(.LifeTime) Then
                    Return False
                End If

                If Not CreateInf.Equals(.CreateInf) Then
                    Return False
                End If

                If Not ValidPassword.Equals(.ValidPassword) Then
                    Return False
                End If

                If Not NumberOfFile.Equals(.NumberOfFile) Then
                    Return False
                End If

                If Not ServerName.Equals(.ServerName) Then
                    Return False
                End If

                If Not TrackID.Equals(.TrackID) Then
                    Return False
                End If

                If Not GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Column names for the tab-separated package header. Their order is the column order
        ''' GetPackageDataRecord must follow, value for value.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once, before the shared members are first used, and fills in ten column names.
        ''' Adding or reordering a name here needs the same change in GetPackageDataRecord.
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

        ''' <summary>
        ''' Joins the names with tabs and adds no trailing tab. The loop stops one short of the end
        ''' and the last name is appended on its own, so ten names give nine tabs.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim builder As New System.Text.StringBuilder

            For index As Integer = 0 To m_PackageDataName.Count - 2
                builder.Append(m_PackageDataName(index) & vbTab)
            Next index
            builder.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return builder.ToString
        End Function

        ''' <summary>
        ''' Builds one line in header column order: BoxID, the creator's UserName as owner, two
        ''' blank server columns, Boolean.TrueString ("True") for CreateConditionAuto, Name,
        ''' Password, SearchKey, and two blank lifetime columns. Every value, including the last, is
        ''' followed by a tab, so the line holds ten tabs. CreateInf must not be Nothing.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim builder As New System.Text.StringBuilder
            builder.Append(BoxID & vbTab)
            builder.Append(CreateInf.UserName & vbTab)
            builder.Append("" & vbTab)
            builder.Append("" & vbTab)
            builder.Append(Boolean.TrueString & vbTab)
            builder.Append(Name & vbTab)
            builder.Append(Password & vbTab)
            builder.Append(SearchKey & vbTab)
            builder.Append("" & vbTab)
            builder.Append("" & vbTab)
            Return builder.ToString
        End Function

#End Region

#Region " IsEntry "
        ''' <summary>
        ''' True for an entry with any recorded state (Modified, Appended, Deleted or Registered).
        ''' NotRegistered, the error flags and any other flag give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region " IsEdited "
        ''' <summary>
        ''' Like IsEntry but without Registered. A registered, unchanged entry gives False here and
        ''' True from IsEntry; Deleted still counts as edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region " IsError "
        ''' <summary>
        ''' Covers the two error flags; CUserBoxList.IsError asks this of each entry.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region " IsExist "
        ''' <summary>
        ''' True when the flag is in either group, so only flags outside both, such as
        ''' NotRegistered, give False. Or runs both calls, and both only read the flag.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return IsEntry() Or IsError()
        End Function
#End Region

#Region " IsDeleted "
        ''' <summary>
        ''' A Deleted entry also returns True from IsEntry, IsEdited and IsExist, so this is the
        ''' only check here that singles it out.
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
            End Select
            Return False
        End Function
#End Region

#Region " IsGenFormatAutoCnv "
        ''' <summary>
        ''' Left out of XML, so only the GenFormatAutoCnv string is serialized; this property is a
        ''' Boolean view worked out from that string on each access.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Set(value As Boolean)
                ' Writes only COMMON_ON or COMMON_OFF, so after any set the string holds one of
                ' the two.
                If value = True Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
            Get
                'On、Off以外の値が入っていたり、空の場合Offとする
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                    ' The getter writes back here: reading the property turns a Nothing or empty
                    ' field into COMMON_OFF. Other unexpected values stay as they are.
                    myGenFormatAutoCnv = COMMON_OFF
                End If

                ' Exact, case-sensitive match. "On" gives True, while "on" or "Yes" give False and
                ' stay stored unchanged.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class
End Namespace
