' Holds one box's settings as strings plus two nested objects. It can clone itself, compare itself
' field by field and render itself as a tab-separated package row. Copy and Equals go through the
' same thirteen properties, leaving ComInf and CreateInf to those objects' own Copy and Equals. A
' shared constructor fills one ordered list of ten column names for GetPackageHeader.
' GetPackageDataRecord writes values in that same order, so the two must be changed together.
Namespace Box
<System.Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
Public Class CBoxInfo

    Private myBoxID As String = ""
    ''' <summary>
    ''' BoxID
    ''' </summary>
    Public Property BoxID() As String
        Get
            Return myBoxID
        End Get
        Set(ByVal Value As String)
            myBoxID = Value
        End Set
    End Property


#Region "Name"
    Private myName As String = ""
    ''' <summary>
    ''' 名称
    ''' </summary>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property
#End Region


#Region "ComInf"
    ''' <summary>
    ''' Created with the instance, so it starts non-Nothing. Copy and Equals use it without a check,
    ''' so assigning Nothing makes them throw.
    ''' </summary>
    Private myComInf As New CCommonBoxInf
    ''' <summary>
    ''' ComInf
    ''' </summary>
    Public Property ComInf() As CCommonBoxInf
        Get
            Return myComInf
        End Get
        Set(ByVal Value As CCommonBoxInf)
            myComInf = Value
        End Set
    End Property
#End Region


    Private myPassword As String = ""
    ''' <summary>
    ''' Password
    ''' </summary>
    Public Property Password() As String
        Get
            Return myPassword
        End Get
        Set(ByVal Value As String)
            myPassword = Value
        End Set
    End Property


    ''' <summary>
    ''' Defaults to "Other" instead of empty, and goes unchanged into the BoxInfoSearchKey column of
    ''' GetPackageDataRecord.
    ''' </summary>
    Private mySearchKey As String = "Other"
    ''' <summary>
    ''' SearchKey
    ''' </summary>
    Public Property SearchKey() As String
        Get
            Return mySearchKey
        End Get
        Set(ByVal Value As String)
            mySearchKey = Value
        End Set
    End Property


    ''' <summary>
    ''' Kept as text, not Boolean, with the default "False". Equals compares it ordinally, so
    ''' "False" and "false" count as different boxes.
    ''' </summary>
    Private myWellUse As String = "False"
    ''' <summary>
    ''' WellUse
    ''' </summary>
    Public Property WellUse() As String
        Get
            Return myWellUse
        End Get
        Set(ByVal Value As String)
            myWellUse = Value
        End Set
    End Property


    Private myCommunicationPassword As String = ""
    ''' <summary>
    ''' CommunicationPassword
    ''' </summary>
    Public Property CommunicationPassword() As String
        Get
            Return myCommunicationPassword
        End Get
        Set(ByVal Value As String)
            myCommunicationPassword = Value
        End Set
    End Property


    ''' <summary>
    ''' Text with the default "0". Copy and Equals include it, but GetPackageDataRecord ignores it
    ''' and writes both lifetime columns empty.
    ''' </summary>
    Private myLifeTime As String = "0"
    ''' <summary>
    ''' LifeTime
    ''' </summary>
    Public Property LifeTime() As String
        Get
            Return myLifeTime
        End Get
        Set(ByVal Value As String)
            myLifeTime = Value
        End Set
    End Property


#Region "CreateInf"
    ''' <summary>
    ''' Created with the instance. Copy, Equals and the owner column of GetPackageDataRecord all
    ''' read it, so it must stay non-Nothing.
    ''' </summary>
    Private myCreateInf As New CCreateInf
    ''' <summary>
    ''' CreateInf
    ''' </summary>
    Public Property CreateInf() As CCreateInf
        Get
            Return myCreateInf
        End Get
        Set(ByVal Value As CCreateInf)
            myCreateInf = Value
        End Set
    End Property
#End Region

    Private myValidPassword As String = ""
    ''' <summary>
    ''' ValidPassword
    ''' </summary>
    Public Property ValidPassword() As String
        Get
            Return myValidPassword
        End Get
        Set(ByVal Value As String)
            myValidPassword = Value
        End Set
    End Property


    Private myNumberOfFile As String = ""
    ''' <summary>
    ''' NumberOfFile
    ''' </summary>
    Public Property NumberOfFile() As String
        Get
            Return myNumberOfFile
        End Get
        Set(ByVal Value As String)
            myNumberOfFile = Value
        End Set
    End Property


    Private myServerName As String = ""
    ''' <summary>
    ''' ServerName
    ''' </summary>
    Public Property ServerName() As String
        Get
            Return myServerName
        End Get
        Set(ByVal Value As String)
            myServerName = Value
        End Set
    End Property

    Private myTrackID As String = ""
    ''' <summary>
    ''' TrackID
    ''' </summary>
    Public Property TrackID() As String
        Get
            Return myTrackID
        End Get
        Set(ByVal Value As String)
            myTrackID = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor; all defaults come from the field
    ''' initializers.
    ''' </summary>
    Public Sub New()

    End Sub


    ''' <summary>
    ''' Assigns the eleven strings directly, which is enough because strings are immutable. ComInf
    ''' and CreateInf go through their own Copy instead of being assigned by reference.
    ''' </summary>
    Public Function Copy() As CBoxInfo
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
        End With
        Return obj
    End Function


    ''' <summary>
    ''' Compares the thirteen properties in Copy's order with ordinal, case-sensitive String.Equals
    ''' or the nested objects' Equals, returning False at the first difference. objInfo and this
    ''' instance's properties must be non-Nothing; a Nothing string on objInfo's side just gives
    ''' False. Equals(Object) callers such as list Contains do not call this overload.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean

        With objInfo
            If Not Me.BoxID.Equals(.BoxID) Then Return False
            If Not Me.Name.Equals(.Name) Then Return False
            If Not Me.ComInf.Equals(.ComInf) Then Return False
            If Not Me.Password.Equals(.Password) Then Return False
            If Not Me.SearchKey.Equals(.SearchKey) Then Return False
            If Not Me.WellUse.Equals(.WellUse) Then Return False
            If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then Return False
            If Not Me.LifeTime.Equals(.LifeTime) Then Return False
            If Not Me.CreateInf.Equals(.CreateInf) Then Return False
            If Not Me.ValidPassword.Equals(.ValidPassword) Then Return False
            If Not Me.NumberOfFile.Equals(.NumberOfFile) Then Return False
            If Not Me.ServerName.Equals(.ServerName) Then Return False
            If Not Me.TrackID.Equals(.TrackID) Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' Ten column names, built once by the shared constructor and shared by every instance; their
    ''' order fixes the column positions of GetPackageDataRecord.
    ''' </summary>
    Private Shared m_PackageDataName As Collections.Specialized.StringCollection
    Shared Sub New()
        m_PackageDataName = New Collections.Specialized.StringCollection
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
    ''' Appends the first Count - 1 names each followed by a tab, then the last name alone. Ten
    ''' names give ten fields with nine tabs and no trailing tab; an empty list would index -1 and
    ''' throw.
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        Dim strbld As New System.Text.StringBuilder
        For i As Integer = 0 To m_PackageDataName.Count - 2
            strbld.Append(m_PackageDataName(i) & vbTab)
        Next
        strbld.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return strbld.ToString
    End Function


    ''' <summary>
    ''' Writes one value per header column in the same order, each followed by a tab, so the row
    ''' ends with a tab. Values are not escaped, so a tab inside Name, Password or SearchKey would
    ''' shift the later columns.
    ''' </summary>
    Public Function GetPackageDataRecord() As String
        Dim strbld As New System.Text.StringBuilder
        strbld.Append(Me.BoxID & vbTab)
        strbld.Append(Me.CreateInf.UserName & vbTab)
        ' BoxOwnerServerIndex is always "1" and the next column, BoxOwnerDirectServerName, is
        ' empty; ServerName is not written.
        strbld.Append("1" & vbTab)
        strbld.Append(vbTab)
        ' CreateConditionAuto is Boolean.TrueString, the text "True".
        strbld.Append(Boolean.TrueString & vbTab)
        strbld.Append(Me.Name & vbTab)
        strbld.Append(Me.Password & vbTab)
        strbld.Append(Me.SearchKey & vbTab)
        ' Both lifetime columns are written empty regardless of LifeTime.
        strbld.Append(vbTab)
        strbld.Append(vbTab)

        Return strbld.ToString
    End Function

End Class
End Namespace
