' Describes one box: its identifiers, names, passwords, usage flags and lifetime as strings, plus
' nested common-box and creation records. The three box list classes store instances of this type,
' and their Copy and Equals call this type's Copy and Equals for each element. Copy reassigns
' every string and calls Copy on the two nested records. Equals walks the same members in the same
' order and returns False at the first difference. Instances serialize under the XML type name
' BoxInfo.
Imports System.Xml.Serialization


Namespace Box
''' <summary>
''' BoxInfoに関するクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="BoxInfo")> _
Public Class CBoxInfo

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Private myBoxID As String = ""
    Private myName As String = ""
    ''' <summary>
    ''' The two nested records are created with the object, so Copy and Equals can call into them
    ''' directly.
    ''' </summary>
    Private myComInf As New CCommonBoxInf
    Private myPassword As String = ""
    ''' <summary>
    ''' SearchKey starts as "Other", WellUse as the text "False" and LifeTime as "0". A freshly
    ''' created box therefore does not equal one whose fields are all empty.
    ''' </summary>
    Private mySearchKey As String = "Other"
    Private myWellUse As String = "False"
    Private myCommunicationPassword As String = ""
    Private myLifeTime As String = "0"
    Private myCreateInf As New CCreateInf
    Private myValidPassword As String = ""
    Private myNumberOfFile As String = ""
    Private myServerName As String = ""
    Private myTrackID As String = ""

    ''' <summary>
    ''' CUserBoxList.ItemByBoxId matches BoxID as text, and CUserBoxList.GetEmptyBoxId parses it
    ''' with Convert.ToInt64. Boxes kept in a user-box list therefore need whole-number strings
    ''' here.
    ''' </summary>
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

    ''' <summary>
    ''' CUserBoxList.ItemByOwner reads CreateInf.UserName to find the boxes created by a given user.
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

    ''' <summary>
    ''' CUserBoxList.ItemByTrackID selects boxes by exact, case-sensitive match on this value.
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
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CBoxInfo
        ' Strings are immutable, so assigning them shares nothing that can change. Only ComInf and
        ' CreateInf need their own Copy calls to keep the new box apart from this one. Neither may
        ' be Nothing at this point.
        Dim objInfo As New CBoxInfo
        With objInfo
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
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
        ' Every string check is ordinal and case-sensitive. The argument must not be Nothing, and
        ' neither may any field of this instance, because each check calls Equals on this side's
        ' value.
        With objInfo
            If Me.BoxID.Equals(.BoxID) = False Then Return False
            If Me.Name.Equals(.Name) = False Then Return False
            ' Nested records are compared through their own typed Equals, which checks their
            ' fields in turn.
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
        End With
        Return True
    End Function
End Class
End Namespace
