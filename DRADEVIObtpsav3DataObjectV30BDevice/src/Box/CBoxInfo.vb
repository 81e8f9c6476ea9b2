' Holds the details of one box: an identifier, several text values such as passwords, a search
' key, a lifetime and a file count, plus two nested objects, a CCommonBoxInf and a CCreateInf.
' Copy and Equals cover the same twelve members. The ten strings are copied and compared as text,
' while the two nested objects go through their own Copy and Equals. A new member needs a matching
' line in the constructor, Copy and Equals; otherwise copies lose it and comparisons ignore it.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CBoxInfo
        '----------------------------------------
        'コンストラクタ
        '----------------------------------------
        Public Sub New()
            ' Every string starts as non-Nothing and both nested objects exist, so Copy and Equals
            ' can run on a new instance without null checks.
            myBoxID = ""
            myComInf = New CCommonBoxInf
            myPassword = ""
            ' A new box starts with "Other" as its search key, "False" for WellUse and "0" for
            ' LifeTime; the other strings start empty.
            mySearchKey = "Other"
            myWellUse = "False"
            myCommunicationPassword = ""
            myLifeTime = "0"
            myCreateInf = New CCreateInf
            myValidPassword = ""
            myNumberOfFile = ""
            myServerName = ""
            myTrackID = ""
        End Sub
        ''' <summary>
        ''' Strings are immutable, so sharing them is enough; the nested objects are replaced by
        ''' what their own Copy returns.
        ''' </summary>
        Public Function Copy() As CBoxInfo
            Dim cln As New CBoxInfo
            With cln
                .BoxID = Me.BoxID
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
            Return cln
        End Function

        ''' <summary>
        ''' Checks run in declaration order, and the first mismatch returns False. The password
        ''' fields count too, so two boxes that differ only in Password are unequal. The argument
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            With objInfo
                If Me.BoxID.Equals(objInfo.BoxID) = False Then Return False
                If Me.ComInf.Equals(objInfo.ComInf) = False Then Return False
                If Me.Password.Equals(objInfo.Password) = False Then Return False
                If Me.SearchKey.Equals(objInfo.SearchKey) = False Then Return False
                If Me.WellUse.Equals(objInfo.WellUse) = False Then Return False
                If Me.CommunicationPassword.Equals(objInfo.CommunicationPassword) = False Then Return False
                If Me.LifeTime.Equals(objInfo.LifeTime) = False Then Return False
                If Me.CreateInf.Equals(objInfo.CreateInf) = False Then Return False
                If Me.ValidPassword.Equals(objInfo.ValidPassword) = False Then Return False
                If Me.NumberOfFile.Equals(objInfo.NumberOfFile) = False Then Return False
                If Me.ServerName.Equals(objInfo.ServerName) = False Then Return False
                If Me.TrackID.Equals(objInfo.TrackID) = False Then Return False
            End With
            Return True
        End Function

        Private myBoxID As String
        Private myComInf As CCommonBoxInf
        Private myPassword As String
        Private mySearchKey As String
        ''' <summary>
        ''' The flag is stored as text, "False" by default. Unlike CWorkingDay there is no Boolean
        ''' view here, so callers read and compare the text.
        ''' </summary>
        Private myWellUse As String
        Private myCommunicationPassword As String
        ''' <summary>
        ''' Text starting at "0"; Equals treats "0" and "00" as different.
        ''' </summary>
        Private myLifeTime As String
        Private myCreateInf As CCreateInf
        Private myValidPassword As String
        ''' <summary>
        ''' Starts as the empty string, not "0", so a new box does not compare equal to one whose
        ''' count was set to "0".
        ''' </summary>
        Private myNumberOfFile As String
        Private myServerName As String
        Private myTrackID As String
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property
        ''' <summary>
        ''' Assigning Nothing here makes later Copy and Equals calls throw NullReferenceException,
        ''' since both call into this object without a check.
        ''' </summary>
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
        ''' As with ComInf, Copy and Equals call into this object directly, so it must not be set to
        ''' Nothing.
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
        ''' Starts empty, is copied as is and is compared ordinally, like the other string members.
        ''' </summary>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

    End Class
End Namespace
