' Holds five settings kept as strings: three request and response flags, a check flag and a
' response time. New fills them with defaults, Copy duplicates them field by field, and Equals
' compares them in order with exact text matching. Four XML-ignored Boolean properties view the
' flag fields through CBool and CStr, so XML serialization sees only the string properties while
' callers can work with Booleans. ResponseTime has no Boolean view and stays plain text.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class CMdnDsn

        Private myMdnRequest As String
        Private myDsnRequest As String
        Private myMdnResponse As String
        Private myResponseCheck As String
        Private myResponseTime As String

        ''' <summary>
        ''' MDN Request
        ''' </summary>
        Public Property MdnRequest() As String
            Get
                Return myMdnRequest
            End Get
            Set(ByVal value As String)
                myMdnRequest = value
            End Set
        End Property

        ''' <summary>
        ''' DSN Request
        ''' </summary>
        Public Property DsnRequest() As String
            Get
                Return myDsnRequest
            End Get
            Set(ByVal value As String)
                myDsnRequest = value
            End Set
        End Property

        ''' <summary>
        ''' MDN Response
        ''' </summary>
        Public Property MdnResponse() As String
            Get
                Return myMdnResponse
            End Get
            Set(ByVal value As String)
                myMdnResponse = value
            End Set
        End Property


        ''' <summary>
        ''' Response Check
        ''' </summary>
        Public Property ResponseCheck() As String
            Get
                Return myResponseCheck
            End Get
            Set(ByVal value As String)
                myResponseCheck = value
            End Set
        End Property

        ''' <summary>
        ''' Response Time
        ''' </summary>
        Public Property ResponseTime() As String
            Get
                Return myResponseTime
            End Get
            Set(ByVal value As String)
                myResponseTime = value
            End Set
        End Property

#Region "Constructor"

        ''' <summary>
        ''' デフォルト値で初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Flag defaults come from CStr, giving "True" or "False", the same spelling the
            ' Boolean setters below write, so values set either way compare equal.
            myMdnRequest = CStr(True)
            myDsnRequest = CStr(False)
            myMdnResponse = CStr(True)
            myResponseCheck = CStr(True)
            ' The response time is plain text with no numeric check; "24" and "024" would compare
            ' as different.
            myResponseTime = "24"
        End Sub

#End Region

#Region "Functions"

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMdnDsn
            ' Every field is overwritten below, so no constructor default survives into the copy.
            Dim objCopyDest As New CMdnDsn

            With objCopyDest
                .MdnRequest = Me.MdnRequest
                .DsnRequest = Me.DsnRequest
                .MdnResponse = Me.MdnResponse
                .ResponseCheck = Me.ResponseCheck
                .ResponseTime = Me.ResponseTime
            End With

            Return objCopyDest
        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMdnDsn) As Boolean
            With objInfo
                ' Stops at the first mismatch; comparison is case-sensitive, so "True" and "true"
                ' differ even though CBool reads both as True. A null objInfo throws.
                If Me.MdnRequest.Equals(.MdnRequest) = False Then Return False
                If Me.DsnRequest.Equals(.DsnRequest) = False Then Return False
                If Me.MdnResponse.Equals(.MdnResponse) = False Then Return False
                If Me.ResponseCheck.Equals(.ResponseCheck) = False Then Return False
                If Me.ResponseTime.Equals(.ResponseTime) = False Then Return False
            End With

            Return True
        End Function

#End Region

        ''' <summary>
        ''' Excluded from XML so each flag is serialized only once, through its string property.
        ''' </summary>
        <XmlIgnore()> Public Property IsMdnRequest() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case and also numeric text; any
                ' other string throws InvalidCastException.
                Return CBool(myMdnRequest)
            End Get
            Set(ByVal value As Boolean)
                ' Always writes "True" or "False", normalising whatever text was stored before.
                myMdnRequest = CStr(value)
            End Set
        End Property
        <XmlIgnore()> Public Property IsDsnRequest() As Boolean
            Get
                Return CBool(myDsnRequest)
            End Get
            Set(ByVal value As Boolean)
                myDsnRequest = CStr(value)
            End Set
        End Property
        <XmlIgnore()> Public Property IsMdnResponse() As Boolean
            Get
                Return CBool(myMdnResponse)
            End Get
            Set(ByVal value As Boolean)
                myMdnResponse = CStr(value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsResponseCheck() As Boolean
            Get
                Return CBool(myResponseCheck)
            End Get
            Set(ByVal value As Boolean)
                myResponseCheck = CStr(value)
            End Set
        End Property

    End Class

End Namespace
