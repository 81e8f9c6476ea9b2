' Holds one box's settings as an XML-serializable record and answers questions about its edit
' state. Most values are kept as strings, with defaults set in field initializers or the
' constructor. ComInf and CreateInf are nested objects, and Copy and Equals hand them to those
' objects' own Copy and Equals. EditFlag drives the IsEntry, IsEdited, IsError, IsExist and
' IsDeleted checks, which the list classes poll one element at a time. A shared list of column
' names, filled once, feeds GetPackageHeader, and GetPackageDataRecord writes one tab-separated
' row for an instance in that same column order.
Imports System.Text
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace Box
<XmlType(TypeName := "BoxInfo")> _
Public Class CBoxInfo
    ''' <summary>
    ''' Kept as text. CUserBoxList.GetEmptyBoxId parses it with Convert.ToInt64, so a box left at
    ''' this empty default makes that parse throw FormatException. ItemByBoxId treats "" and "0" as
    ''' no id at all.
    ''' </summary>
    Private myBoxID As String = ""
    Private myName As String
    Private myComInf As New CCommonBoxInf()
    Private myPassword As String = ""
    Private mySearchKey As String = "Other"
    ''' <summary>
    ''' Flags such as this one and LifeTime are strings rather than Boolean or numbers, so Equals
    ''' compares them as exact text: "False" and "false" count as different.
    ''' </summary>
    Private myWellUse As String = "False"
    Private myCommunicationPassword As String = ""
    Private myLifeTime As String = "0"
    Private myCreateInf As New CCreateInf()
    Private myValidPassword As String = ""
    Private myNumberOfFile As String = ""
    Private myServerName As String = ""
    Private myTrackID As String = ""
    ''' <summary>
    ''' Has no initializer. The constructor sets NotRegistered, so every IsXxx check below returns
    ''' False until the flag is changed.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag
    ''' <summary>
    ''' Holds COMMON_ON or COMMON_OFF. The constructor sets "Off", and IsGenFormatAutoCnv maps it to
    ''' and from a Boolean.
    ''' </summary>
    Private myGenFormatAutoCnv As String

    ''' <summary>
    ''' Column names for the package header, shared by all instances. Their order must match the
    ''' order in which GetPackageDataRecord writes its values.
    ''' </summary>
    Private Shared m_PackageDataName As StringCollection

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    Public Property BoxID() As String
        Get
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

    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property

    Public Property GenFormatAutoCnv() As String
        Get
            Return myGenFormatAutoCnv
        End Get
        Set(ByVal Value As String)
            myGenFormatAutoCnv = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs once, before the class is first used, so GetPackageHeader can index the list without a
    ''' null check. It adds ten names, and the order of the adds is the column order.
    ''' </summary>
    Shared Sub New()
        m_PackageDataName = New StringCollection()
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
    ''' Field initializers have already run when this body starts, so it only sets the three fields
    ''' that have no initializer.
    ''' </summary>
    Public Sub New()
        myName = ""
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        myGenFormatAutoCnv = COMMON_OFF
    End Sub

    ''' <summary>
    ''' EditFlag is carried over. ComInf and CreateInf are
    ''' copied through their own Copy, so the copy does not share them.
    ''' </summary>
    Public Function Copy() As CBoxInfo
        Dim tmpCopy As CBoxInfo = New CBoxInfo()

        With tmpCopy
            .BoxID = Me.BoxID
            .Name = Me.Name
            .ComInf = Me.ComInf.Copy()
            .Password = Me.Password
            .SearchKey = Me.SearchKey
            .WellUse = Me.WellUse
            .CommunicationPassword = Me.CommunicationPassword
            .LifeTime = Me.LifeTime
            .CreateInf = Me.CreateInf.Copy()
            .ValidPassword = Me.ValidPassword
            .NumberOfFile = Me.NumberOfFile
            .ServerName = Me.ServerName
            .TrackID = Me.TrackID
            .EditFlag = Me.EditFlag
            .GenFormatAutoCnv = Me.GenFormatAutoCnv
        End With

        Return tmpCopy
    End Function

    ''' <summary>
    ''' Compares field by field with ordinal, case-sensitive String.Equals and stops at the first
    ''' difference. EditFlag is not compared, so a copy whose only change is its edit state still
    ''' counts as equal. Every string on Me must be non-Nothing; a Nothing string on objInfo just
    ''' compares unequal. A Nothing objInfo throws NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
        With objInfo

            If Not Me.BoxID.Equals(.BoxID) Then
                Return False
            End If

            If Not Me.Name.Equals(.Name) Then
                Return False
            End If

            ' Delegates to CCommonBoxInf.Equals, which throws if objInfo's ComInf is Nothing.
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

            If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then
                Return False
            End If

        End With

        Return True
    End Function

    ''' <summary>
    ''' Joins the ten names with tabs and no trailing tab. The loop runs i = 0 to 8 and appends each
    ''' name plus a tab, then the last name is appended bare, giving nine tabs in all.
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        Dim header As New StringBuilder()

        For i As Integer = 0 To m_PackageDataName.Count - 2
            header.Append(m_PackageDataName(i) & vbTab)
        Next
        header.Append(m_PackageDataName(m_PackageDataName.Count - 1))

        Return header.ToString()
    End Function

    ''' <summary>
    ''' Writes one row in header order: BoxID, CreateInf.UserName, two empty columns, "True", Name,
    ''' Password, SearchKey, then two empty columns.
    ''' </summary>
    Public Function GetPackageDataRecord() As String
        Dim record As New StringBuilder()

        record.Append(Me.BoxID & vbTab)
        record.Append(Me.CreateInf.UserName & vbTab)
        ' The BoxOwnerServerIndex and BoxOwnerDirectServerName columns are always left empty.
        record.Append(vbTab)
        record.Append(vbTab)
        ' Boolean.TrueString is "True", so the CreateConditionAuto column holds "True" on every
        ' row, whatever the instance holds.
        record.Append(Boolean.TrueString & vbTab)
        ' The BoxInfoBoxName column is filled from Name, not from ComInf.BoxName.
        record.Append(Me.Name & vbTab)
        record.Append(Me.Password & vbTab)
        record.Append(Me.SearchKey & vbTab)
        ' LifeTime is not written. Both lifetime columns stay empty, and a tab also follows the
        ' last of them.
        record.Append(vbTab)
        record.Append(vbTab)

        Return record.ToString()
    End Function

    ''' <summary>
    ''' Returns True for Modified, Appended, Deleted or Registered. NotRegistered and the two error
    ''' flags return False.
    ''' </summary>
    Public Function IsEntry() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Same as IsEntry but without Registered, so only a pending change counts.
    ''' CUserBoxList.IsEdited checks this on each element in turn.
    ''' </summary>
    Public Function IsEdited() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Only OnError and OnErrorDuplicate count as errors.
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Uses Or, not OrElse, so both checks always run. Neither has side effects, so the result is
    ''' simply IsEntry or IsError.
    ''' </summary>
    Public Function IsExist() As Boolean
        Return IsEntry() Or IsError()
    End Function

    ''' <summary>
    ''' Every flag other than Deleted falls through to False.
    ''' </summary>
    Public Function IsDeleted() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Deleted
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML, so only the string GenFormatAutoCnv is
    ''' serialized.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsGenFormatAutoCnv() As Boolean
        Get
            ' Reading also writes here: an empty or Nothing value is stored as "Off" before the
            ' test, so a later GenFormatAutoCnv read returns "Off" as well.
            If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                myGenFormatAutoCnv = COMMON_OFF
            End If
            ' Exact, case-sensitive match. Only "On" yields True; a value such as "on" gives False
            ' and is left stored unchanged.
            If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myGenFormatAutoCnv = COMMON_ON
            Else
                myGenFormatAutoCnv = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
