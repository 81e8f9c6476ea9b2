' Describes one box as strings and nested objects, covering its identity, access data, creator
' data and edit state, with deep copy and field-by-field comparison. The constructor gives every
' string a non-null default because Equals calls String.Equals on each field. A private edit flag
' feeds a set of state tests, and two On/Off text fields get Boolean views. For export, a shared
' header method and an instance record method emit tab-separated lines whose columns line up by
' position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine

Namespace Box
''' <summary>
''' XmlType renames the serialized element type to BoxInfo.
''' </summary>
<XmlType(TypeName:="BoxInfo")> _
Public Class CBoxInfo

#Region "Variables"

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
    ''' Read only by the state tests below; Copy does not copy it and Equals does not compare it.
    ''' </summary>
    Private myEditFlag As EEditFlag
    Private myGenFormatAutoCnv As String
    Private mySmbEncryption As String
#End Region

#Region "Property"

    ''' <summary>
    ''' The Boolean views below write only these two strings, and only COMMON_ON reads back as True.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
	Public Const COMMON_OFF As String = "Off"

	''' <summary>
	''' HvBoxInfo.hvBoxID
	''' </summary>
	''' <remarks></remarks>
	Public Property BoxID() As String
		Get
			Return Me.myBoxID
		End Get
		Set(ByVal Value As String)
			Me.myBoxID = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvBoxInfo.hvBoxName
	''' </summary>
	''' <remarks></remarks>
	Public Property Name() As String
		Get
			Return Me.myName
		End Get
		Set(ByVal Value As String)
			Me.myName = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvBoxInfo
	''' </summary>
	''' <remarks></remarks>
	Public Property ComInf() As CCommonBoxInf
		Get
			Return Me.myComInf
		End Get
		Set(ByVal Value As CCommonBoxInf)
			Me.myComInf = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvBoxPassword
	''' </summary>
	''' <remarks></remarks>
	Public Property Password() As String
		Get
			Return Me.myPassword
		End Get
		Set(ByVal Value As String)
			Me.myPassword = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvBoxSearchKey
	''' </summary>
	''' <remarks></remarks>
	Public Property SearchKey() As String
		Get
			Return Me.mySearchKey
		End Get
		Set(ByVal Value As String)
			Me.mySearchKey = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvWellUse
	''' </summary>
	''' <remarks></remarks>
	Public Property WellUse() As String
		Get
			Return Me.myWellUse
		End Get
		Set(ByVal Value As String)
			Me.myWellUse = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvCommunicationPassword
	''' </summary>
	''' <remarks></remarks>
	Public Property CommunicationPassword() As String
		Get
			Return Me.myCommunicationPassword
		End Get
		Set(ByVal Value As String)
			Me.myCommunicationPassword = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvLifeTime
	''' </summary>
	''' <remarks></remarks>
	Public Property LifeTime() As String
		Get
			Return Me.myLifeTime
		End Get
		Set(ByVal Value As String)
			Me.myLifeTime = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.createInf
	''' </summary>
	''' <remarks></remarks>
	Public Property CreateInf() As CCreateInf
		Get
			Return Me.myCreateInf
		End Get
		Set(ByVal Value As CCreateInf)
			Me.myCreateInf = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvValidPassword
	''' </summary>
	''' <remarks></remarks>
	Public Property ValidPassword() As String
		Get
			Return Me.myValidPassword
		End Get
		Set(ByVal Value As String)
			Me.myValidPassword = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvNumberOfFile
	''' </summary>
	''' <remarks></remarks>
	Public Property NumberOfFile() As String
		Get
			Return Me.myNumberOfFile
		End Get
		Set(ByVal Value As String)
			Me.myNumberOfFile = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvServerName
	''' </summary>
	''' <remarks></remarks>
	Public Property ServerName() As String
		Get
			Return Me.myServerName
		End Get
		Set(ByVal Value As String)
			Me.myServerName = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvTrackID
	''' </summary>
	''' <remarks></remarks>
	Public Property TrackID() As String
		Get
			Return Me.myTrackID
		End Get
		Set(ByVal Value As String)
			Me.myTrackID = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvEditFlag
	''' </summary>
	''' <remarks></remarks>
	Public Property EditFlag() As EEditFlag
		Get
			Return Me.myEditFlag
		End Get
		Set(ByVal Value As EEditFlag)
			Me.myEditFlag = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvGenFormatAutoCnv
	''' </summary>
	''' <remarks></remarks>
	Public Property GenFormatAutoCnv() As String
		Get
			Return Me.myGenFormatAutoCnv
		End Get
		Set(ByVal Value As String)
			Me.myGenFormatAutoCnv = Value
		End Set
	End Property

	''' <summary>
	''' HvBoxInfo.hvSmbEncryption
	''' </summary>
	''' <remarks></remarks>
	Public Property SmbEncryption() As String
		Get
			Return Me.mySmbEncryption
		End Get
		Set(ByVal Value As String)
			Me.mySmbEncryption = Value
		End Set
	End Property
#End Region

#Region "NotInFDR"

    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Every string field gets a non-null default here; Equals calls String.Equals on each one
        ' and would throw on Nothing.
        myBoxID = ""
        myComInf = New CCommonBoxInf
        myPassword = ""
        mySearchKey = "Other"
        ' WellUse holds a Boolean as text, so it starts as Boolean.FalseString, which is "False".
        myWellUse = Boolean.FalseString
        myCommunicationPassword = ""
		' LifeTime is text, starting at "0".
		myLifeTime = "0"
        myCreateInf = New CCreateInf
        myValidPassword = ""
        myNumberOfFile = ""
        myServerName = ""
        myTrackID = ""

        'Read In FDR
        myName = ""
        ' A new box starts as NotRegistered, which IsEntry, IsEdited and IsExist all treat as
        ' true.
        myEditFlag = EEditFlag.NotRegistered

        myGenFormatAutoCnv = COMMON_OFF
        mySmbEncryption = COMMON_OFF
    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CBoxInfo
        ' EditFlag is not copied, so the copy keeps the constructor's NotRegistered whatever flag
        ' this instance holds.
        Dim target As New CBoxInfo

        'In FDR &Read In FDR
        target.BoxID = BoxID
        target.Name = Name
        ' ComInf and CreateInf are copied through their own Copy, so the result shares no nested
        ' object with this instance.
        target.ComInf = ComInf.Copy
        target.Password = Password
        target.SearchKey = SearchKey
        target.WellUse = WellUse
        target.CommunicationPassword = CommunicationPassword
        target.LifeTime = LifeTime
        target.CreateInf = CreateInf.Copy
        target.ValidPassword = ValidPassword
        target.NumberOfFile = NumberOfFile
        target.ServerName = ServerName
        target.TrackID = TrackID
        target.GenFormatAutoCnv = Me.GenFormatAutoCnv
        target.SmbEncryption = Me.SmbEncryption

        Copy = target
    End Function


    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean

        ' Checks fields in declaration order and returns False at the first difference. EditFlag
        ' is left out, so two boxes in different edit states can still be equal. objInfo must not
        ' be Nothing.
        With objInfo
            If Me.BoxID.Equals(.BoxID) = False Then
                Equals = False

            ElseIf Me.Name.Equals(.Name) = False Then
                Equals = False

            ElseIf Me.ComInf.Equals(.ComInf) = False Then
                Equals = False

            ElseIf Me.Password.Equals(.Password) = False Then
                Equals = False

            ElseIf Me.SearchKey.Equals(.SearchKey) = False Then
                Equals = False

            ElseIf Me.WellUse.Equals(.WellUse) = False Then
                Equals = False

            ElseIf Me.CommunicationPassword.Equals(.CommunicationPassword) = False Then
                Equals = False

            ElseIf Me.LifeTime.Equals(.LifeTime) = False Then
                Equals = False

            ElseIf Me.CreateInf.Equals(.CreateInf) = False Then
                Equals = False

            ElseIf Me.ValidPassword.Equals(.ValidPassword) = False Then
                Equals = False

            ElseIf Me.NumberOfFile.Equals(.NumberOfFile) = False Then
                Equals = False

            ElseIf Me.ServerName.Equals(.ServerName) = False Then
                Equals = False

            ElseIf Me.TrackID.Equals(.TrackID) = False Then
                Equals = False

            ElseIf Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) = False Then
                Equals = False

            ElseIf Me.SmbEncryption.Equals(.SmbEncryption) = False Then
                Equals = False

            Else
                Equals = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Column names for the export header. Their order must match the order in which
    ''' GetPackageDataRecord writes values, because columns are matched by position.
    ''' </summary>
    Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' The shared constructor runs once for the type before any member is used, so the list always
    ''' holds these ten names.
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
        Dim sb As New System.Text.StringBuilder

        ' The loop stops one short of the last name so that tabs fall only between names. With ten
        ' names, indexes 0 to 8 each get a trailing tab and index 9 is appended bare, which gives
        ' nine tabs.
        For index As Integer = 0 To m_PackageDataName.Count - 2
            sb.Append(m_PackageDataName.Item(index) + Microsoft.VisualBasic.ControlChars.Tab)
        Next
        sb.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
        Return sb.ToString
    End Function


    ''' <summary>
    ''' Writes ten values, each followed by a tab, including the last one, in the same order as the
    ''' header names.
    ''' </summary>
    Public Function GetPackageDataRecord() As String
        Dim sb As New System.Text.StringBuilder
        sb.Append(BoxID + Microsoft.VisualBasic.ControlChars.Tab)
        ' The owner column takes the creator user name from CreateInf. The next two bare tabs
        ' leave the server index and direct server name columns empty.
        sb.Append(Me.CreateInf.UserName + Microsoft.VisualBasic.ControlChars.Tab)
        sb.Append(Microsoft.VisualBasic.ControlChars.Tab)
        sb.Append(Microsoft.VisualBasic.ControlChars.Tab)
        ' The CreateConditionAuto column is always "True", whatever the instance holds.
        sb.Append(Boolean.TrueString + Microsoft.VisualBasic.ControlChars.Tab)
        sb.Append(Me.Name + Microsoft.VisualBasic.ControlChars.Tab)
        sb.Append(Me.Password + Microsoft.VisualBasic.ControlChars.Tab)
        sb.Append(Me.SearchKey + Microsoft.VisualBasic.ControlChars.Tab)
        ' Both lifetime columns are written empty; the LifeTime field is not exported.
        sb.Append(Microsoft.VisualBasic.ControlChars.Tab)
        sb.Append(Microsoft.VisualBasic.ControlChars.Tab)

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Is Entry
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Public Function IsEntry() As Boolean

        ' True for NotRegistered, Entry, Registered and Edited; false for every other flag value,
        ' such as ErrorEntry, ErrorDelete or Deleted.
        If Me.myEditFlag = EEditFlag.NotRegistered _
                OrElse Me.myEditFlag = EEditFlag.Entry _
                OrElse Me.myEditFlag = EEditFlag.Registered _
                OrElse Me.myEditFlag = EEditFlag.Edited Then

            IsEntry = True
        Else
            IsEntry = False
        End If

    End Function

    ''' <summary>
    ''' Is Edited
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean

        ' Accepts the same flags as IsEntry except Entry, so a box flagged Entry counts as entered
        ' but not as edited.
        If Me.myEditFlag = EEditFlag.Edited _
                OrElse Me.myEditFlag = EEditFlag.Registered _
                OrElse Me.myEditFlag = EEditFlag.NotRegistered Then

            IsEdited = True
        Else
            IsEdited = False
        End If

    End Function

    ''' <summary>
    ''' Is error
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean

        ' True only for the two error flags, which IsEntry rejects, so no flag value passes both
        ' IsEntry and IsError.
        If Me.myEditFlag = EEditFlag.ErrorEntry _
                OrElse Me.myEditFlag = EEditFlag.ErrorDelete Then

            IsError = True
        Else
            IsError = False
        End If

    End Function

    ''' <summary>
    ''' Is data exist
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Public Function IsExist() As Boolean
        ' Or does not short-circuit, so IsError runs even when IsEntry is already true. For
        ' example, Deleted fails both tests, so IsExist is False.
        IsExist = Me.IsEntry Or Me.IsError
    End Function

    ''' <summary>
    ''' Is data deleted
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Public Function IsDeleted() As Boolean

        ' Only the Deleted flag counts here; it is the one flag shown that IsExist rejects.
        If Me.myEditFlag = EEditFlag.Deleted Then
            IsDeleted = True
        Else
            IsDeleted = False
        End If

    End Function

    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML; the On/Off text goes out through
    ''' GenFormatAutoCnv instead.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsGenFormatAutoCnv() As Boolean
        Get
            ' Reading this property writes "Off" into an empty or Nothing field, so a plain read
            ' can change what a later Equals or Copy sees.
            If String.IsNullOrEmpty(Me.myGenFormatAutoCnv) Then
                Me.myGenFormatAutoCnv = COMMON_OFF
            End If

            ' The match is case-sensitive: "on" or "ON" reads as False.
            If Me.myGenFormatAutoCnv.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If


        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.myGenFormatAutoCnv = COMMON_ON
            Else
                Me.myGenFormatAutoCnv = COMMON_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsSmbEncryption() As Boolean
        Get
            ' Like the getter above, this read writes "Off" into an empty or Nothing field before
            ' testing it.
            If String.IsNullOrEmpty(Me.mySmbEncryption) Then
                Me.mySmbEncryption = COMMON_OFF
            End If

            If Me.mySmbEncryption.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If


        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.mySmbEncryption = COMMON_ON
            Else
                Me.mySmbEncryption = COMMON_OFF
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
