' Describes one box as thirteen fields, eleven strings plus two nested objects for basic box data
' and creation data, and gives it deep copy and field-by-field equality. Flags, counts and
' lifetimes are held as text, so every comparison is textual rather than numeric. The user,
' bulletin board and relay box lists store instances of this type, copy them through Copy and
' compare them through Equals. The user list's searches also hand out copies made here. The
' XmlType sets the XML type name to BoxInfo with no namespace, unlike the other box types.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace Box

    ''' <summary>BoxInfoの定義(独立定義)</summary>
    <System.Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
    Public Class CBoxInfo

        ''' <summary>
        ''' The user list's ItemByBoxId matches this string exactly, while GetEmptyBoxId parses it
        ''' as a whole number. So "00001" and "1" occupy the same numeric ID but are found by
        ''' different search strings.
        ''' </summary>
        Private myBoxID As String
        Private myComInf As CCommonBoxInf
        Private myPassword As String
        Private mySearchKey As String
        Private myWellUse As String
        Private myCommunicationPassword As String
        Private myLifeTime As String
        ''' <summary>
        ''' Its UserName is the value the user list's ItemByOwner matches against.
        ''' </summary>
        Private myCreateInf As CCreateInf
        Private myValidPassword As String
        Private myNumberOfFile As String
        Private myServerName As String
        ''' <summary>
        ''' The user list's ItemByTrackID matches this exactly. A box whose TrackID is empty can
        ''' never be found that way, because that search rejects empty input before scanning.
        ''' </summary>
        Private myTrackID As String
        Private myName As String

        ''' <summary>Box ID</summary>
        ''' <remarks>Box IDを指定します。</remarks>
        ''' <example>"00001"</example>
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

        ''' <summary>Box 基本情報</summary>
        ''' <remarks>Box 基本情報を指定します。</remarks>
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

        ''' <summary>検索キー</summary>
        ''' <remarks></remarks>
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

        ''' <summary>
        ''' Every string field starts as a value rather than Nothing, and both nested objects are
        ''' created, so Copy and Equals can call members on a fresh object without null checks.
        ''' SearchKey, WellUse and LifeTime get the text defaults "Other", "False" and "0". BoxID
        ''' starts empty, which GetEmptyBoxId in the user list cannot parse as a number.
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

        End Sub

        ''' <summary>オブジェクト複製</summary>
        ''' <returns>複製されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxInfo

            ' Strings are assigned directly because .NET strings are immutable. The two nested
            ' objects are replaced by their own Copy, so the copy gets separate nested objects
            ' rather than sharing these.
            Dim temp As CBoxInfo = New CBoxInfo

            With temp

                .BoxID = BoxID
                .Name = Name
                .ComInf = ComInf.Copy
                .Password = Password
                .SearchKey = SearchKey
                .WellUse = WellUse
                .CommunicationPassword = CommunicationPassword
                .LifeTime = LifeTime
                .CreateInf = CreateInf.Copy
                .ValidPassword = ValidPassword
                .NumberOfFile = NumberOfFile
                .ServerName = ServerName
                .TrackID = TrackID

            End With

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>等価(True)/非等価(False)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean

            ' Fields are compared in a fixed order, and the first mismatch returns False, so later
            ' fields, including the nested objects' Equals, are skipped. Comparison is ordinal and
            ' case-sensitive: WellUse "False" against "false", or LifeTime "0" against "00", makes
            ' two boxes unequal. A Nothing argument, or a Nothing field on this object once that
            ' field is reached, raises NullReferenceException instead of returning False.
            With objInfo

                If Not BoxID.Equals(.BoxID) Then
                    Return False
                ElseIf Not Name.Equals(.Name) Then
                    Return False
                ElseIf Not ComInf.Equals(.ComInf) Then
                    Return False
                ElseIf Not Password.Equals(.Password) Then
                    Return False
                ElseIf Not SearchKey.Equals(.SearchKey) Then
                    Return False
                ElseIf Not WellUse.Equals(.WellUse) Then
                    Return False
                ElseIf Not CommunicationPassword.Equals(.CommunicationPassword) Then
                    Return False
                ElseIf Not LifeTime.Equals(.LifeTime) Then
                    Return False
                ElseIf Not CreateInf.Equals(.CreateInf) Then
                    Return False
                ElseIf Not ValidPassword.Equals(.ValidPassword) Then
                    Return False
                ElseIf Not NumberOfFile.Equals(.NumberOfFile) Then
                    Return False
                ElseIf Not ServerName.Equals(.ServerName) Then
                    Return False
                ElseIf Not TrackID.Equals(.TrackID) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
