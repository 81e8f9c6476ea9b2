' Describes one box as strings plus nested CCommonBoxInf and CCreateInf objects, serialized to XML
' as BoxInfo, and tracks its edit state in an EEditFlag. New fills every string field and nested
' object, so Copy and Equals can walk them directly unless a caller later stores Nothing. A shared
' list of column names and GetPackageDataRecord together produce tab-separated header and data
' lines whose columns must stay in step. The Is... predicates sort the edit flag into entered,
' edited, error, existing and deleted states.
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine

Namespace Box
    <XmlType("BoxInfo")> Public Class CBoxInfo
#Region "Field"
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
        ''' IsEntry, IsEdited, IsError, IsExist and IsDeleted read this edit state, but Copy and
        ''' Equals leave it out.
        ''' </summary>
        Private myEditFlag As EEditFlag

        'Modify Start 2010/03/15
        Private myGenFormatAutoCnv As String
        'Modify End   2010/03/15
#End Region

#Region "Constants"
        ''' <summary>
        ''' These are the stored values of GenFormatAutoCnv. IsGenFormatAutoCnv matches COMMON_ON
        ''' exactly and case-sensitively.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Properties"
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal value As String)
                myBoxID = value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal value As CCommonBoxInf)
                myComInf = value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal value As String)
                myCommunicationPassword = value
            End Set
        End Property
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal value As CCreateInf)
                myCreateInf = value
            End Set
        End Property
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal value As String)
                myValidPassword = value
            End Set
        End Property
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal value As String)
                myNumberOfFile = value
            End Set
        End Property
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property
#End Region

#Region "XmlIgnore (for Serialize)"
        ''' <summary>
        ''' This property carries no XmlIgnore attribute, so the XML serializer writes EditFlag like
        ''' the other public properties.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                'Modify Start 2010/03/19
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#Region "Modify Start 2010/03/15"
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal value As String)
                myGenFormatAutoCnv = value
            End Set
        End Property
        ''' <summary>
        ''' This is a Boolean view of GenFormatAutoCnv, kept out of the XML so that only the string
        ''' is stored.
        ''' </summary>
        <XmlIgnore()> Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is rewritten to "Off". After
                ' one read, Equals against an untouched copy still holding "" returns False.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If

                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
#End Region
#End Region

        'Modify Start 2010/03/15
        Public Sub New()
            ' The defaults are SearchKey "Other", WellUse "False" as text, LifeTime "0" and
            ' GenFormatAutoCnv Off. Every other string starts empty, so no string property starts
            ' as Nothing.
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

            'Add Start 2009/10/23
            myName = ""

            ' A new box starts NotRegistered, which none of the Is... predicates list, so they all
            ' return False until the flag changes.
            myEditFlag = EEditFlag.NotRegistered

            myGenFormatAutoCnv = COMMON_OFF
        End Sub
        'Modify End   2010/03/15

        Public Function Copy() As CBoxInfo
            ' Copy starts from New and does not carry EditFlag over, so every copy reports
            ' NotRegistered whatever the source's state.
            Dim retObj As New CBoxInfo
            With retObj
                .BoxID = Me.BoxID
                .Name = Me.Name
                ' ComInf and CreateInf are copied through their own Copy, so the result shares no
                ' nested object with this one.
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

                'Modify Start 2010/03/15
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
                'Modify End   2010/03/15
            End With
            Return retObj
        End Function

        'Modify Start 2010/03/15
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            With objInfo
                ' Fields are compared in order with ordinal string equality, stopping at the first
                ' difference. EditFlag is not compared, so a Deleted box equals its NotRegistered
                ' copy. A Nothing objInfo or a Nothing field on this side raises
                ' NullReferenceException.
                If Not (Me.BoxID.Equals(.BoxID)) Then Return False
                If Not (Me.Name.Equals(.Name)) Then Return False
                If Not (Me.ComInf.Equals(.ComInf)) Then Return False
                If Not (Me.Password.Equals(.Password)) Then Return False
                If Not (Me.SearchKey.Equals(.SearchKey)) Then Return False
                If Not (Me.WellUse.Equals(.WellUse)) Then Return False
                If Not (Me.CommunicationPassword.Equals(.CommunicationPassword)) Then Return False
                If Not (Me.LifeTime.Equals(.LifeTime)) Then Return False
                If Not (Me.CreateInf.Equals(.CreateInf)) Then Return False
                If Not (Me.ValidPassword.Equals(.ValidPassword)) Then Return False
                If Not (Me.NumberOfFile.Equals(.NumberOfFile)) Then Return False
                If Not (Me.ServerName.Equals(.ServerName)) Then Return False
                If Not (Me.TrackID.Equals(.TrackID)) Then Return False
                If Not (Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv)) Then Return False
            End With
            Return True
        End Function
        'Modify End   2010/03/15

        '**********************************************************************
        'Method Name    : GetPackageHeader
        'Processing Name: Package View Header
        'Arguments      : none
        'Returns        : Header Name
        'Notes          : The order is same as GetPackageDataRecord()
        'Date,Changes   : New, 2009/09/24
        '**********************************************************************
        Private Shared m_PackageDataName As New StringCollection
        ''' <summary>
        ''' Runs once before the class is first used and fixes the ten header names. Their order is
        ''' the column order that GetPackageDataRecord writes.
        ''' </summary>
        Shared Sub New()
            'Please change the GetPackageDataRecord() as well if you add new member here.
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
        ''' Joins the names with tabs. The loop stops one short of the end and the last name is
        ''' appended alone, so ten names give nine tabs and no trailing tab.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim buf As New StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                buf.Append(m_PackageDataName(i) & vbTab)

            Next

            buf.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return buf.ToString
        End Function

        '**********************************************************************
        'Method Name    : GetPackageDataRecord
        'Processing Name: Package Data Record
        'Arguments      : none
        'Returns        : retObj
        'Notes          : Unused value must be empty string("").
        'Date,Changes   : New, 2009/09/24
        '**********************************************************************
        Public Function GetPackageDataRecord() As String
            ' Each of the ten values is followed by a tab, including the last, so the line holds
            ' ten tabs. Columns with no source here are written empty.
            Dim buf As New StringBuilder

            'To keep this order, please edit m_PackageDataName as well.
            buf.Append(Me.BoxID & vbTab)           'BoxInfo_BoxID
            ' The BoxOwnerUserName column takes the user name from CreateInf.
            buf.Append(Me.CreateInf.UserName & vbTab)      'BoxOwner_UserName
            buf.Append(vbTab)                               'BoxOwner_ServerIndex
            buf.Append(vbTab)                               'BoxOwner_DirectServerName
            ' CreateConditionAuto is written as "True" (Boolean.TrueString) for every box.
            buf.Append(Boolean.TrueString & vbTab)     'Create_CreateConditionAuto
            buf.Append(Me.Name & vbTab)            'BoxInfo_BoxInfo_BoxName
            buf.Append(Me.Password & vbTab)        'BoxInfo_BoxPassword
            buf.Append(Me.SearchKey & vbTab)       'BoxInfo_SearchKey
            buf.Append(vbTab)                               'BoxInfo_LifeTime
            buf.Append(vbTab)                               'BoxInfo_LifeTimeMinute

            ' result
            Return buf.ToString
        End Function

        '**********************************************************************
        'Method Name    : IsEntry
        'Processing Name: ìoò^â”îªíË
        'Arguments      : None
        'Returns        : îªíËåãâ ê^ãU)
        'Notes          : ìoò^ç¿âhîªíË
        '               : (EntryÅAEditÅAMergeÅACheckEntry)
        'Date,Changes   : 2008/02/12
        '**********************************************************************
        Public Function IsEntry() As Boolean
            ' A registered box is one whose state is Modified, Appended, Deleted or Registered.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '**********************************************************************
        'Method Name    : IsEdited
        'Processing Name: ÉGÉâÅ[îªíË
        'Arguments      : None
        'Returns        : îªíËåãâ ê^ãU)
        'Notes          : ÉGÉâÅ[îªíËç¿âhîªíË
        '               : (EntryÅAEditÅAMerge)
        'Date,Changes   : 2008/02/12
        '**********************************************************************
        Public Function IsEdited() As Boolean
            ' Like IsEntry but without Registered: only Modified, Appended and Deleted count as edited.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '**********************************************************************
        'Method Name    : IsError
        'Processing Name: CheckEntryÉGÉâÅ[îªíË
        'Arguments      : None
        'Returns        : îªíËåãâ ê^ãU)
        'Notes          : CheckEntryÉGÉâÅ[îªíËç¿âhîªíË(CheckEntryÅAErrorEntry)
        'Date,Changes   : 2010.02.10
        '**********************************************************************
        Public Function IsError() As Boolean
            ' True for OnError and OnErrorDuplicate.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '**********************************************************************
        'Method Name    : IsExist
        'Processing Name: ë∂ç›îªíË
        'Arguments      : None
        'Returns        : îªíËåãâ ê^ãU)
        'Notes          : ë∂ç›î€îªíËç¿âhîªíË(EntryÅAEditÅAMergeÅACheckEntryÅAErrorEntry)
        'Date,Changes   : 2010.02.10
        '**********************************************************************
        Public Function IsExist() As Boolean
            ' Or evaluates both predicates. The result is True for the six flags named in IsEntry
            ' and IsError together, and False for any other flag, including NotRegistered.
            Return (Me.IsEntry() Or Me.IsError)
        End Function

        '**********************************************************************
        'Method Name    : IsDeleted
        'Processing Name: çÌèúçœÇ›îªíË
        'Arguments      : None
        'Returns        : îªíËåãâ ê^ãU)
        'Notes          : çÌèúîªíË
        '               : (Deleted)
        'Date,Changes   : 2010.02.10
        '**********************************************************************
        Public Function IsDeleted() As Boolean
            ' This matches only Deleted. A Deleted box also counts as entered, edited and existing
            ' in the other predicates.
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class
End Namespace
