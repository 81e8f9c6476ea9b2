' Holds the MDN and DSN request and response options as strings, with defaults produced by CStr so
' they read "True" or "False", and a response time that defaults to "24". Each of the four flag
' strings has an XmlIgnore Boolean twin that parses and writes the same field, so XML carries only
' the text form. Copy and Equals cover all five string properties. The Boolean twins need no
' separate handling because they have no storage of their own.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' MDN/DSN設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMdnDsn
        ''' <summary>
        ''' CStr(True) gives "True", the same text the Is... setters write, so defaults and values
        ''' set through the Boolean properties compare equal in Equals.
        ''' </summary>
        Private myMdnRequest As String = CStr(True)
        Private myDsnRequest As String = CStr(False)
        Private myMdnResponse As String = CStr(True)
        Private myResponseCheck As String = CStr(True)
        ''' <summary>
        ''' ResponseTime has no Boolean or numeric wrapper; it is stored and compared purely as
        ''' text.
        ''' </summary>
        Private myResponseTime As String = "24"

        ' MDN要求
        Public Property MdnRequest() As String
            Get
                Return myMdnRequest
            End Get
            Set(ByVal Value As String)
                myMdnRequest = Value
            End Set
        End Property

        ' DSN要求
        Public Property DsnRequest() As String
            Get
                Return myDsnRequest
            End Get
            Set(ByVal Value As String)
                myDsnRequest = Value
            End Set
        End Property

        ' 受信用MDN返信
        Public Property MdnResponse() As String
            Get
                Return myMdnResponse
            End Get
            Set(ByVal Value As String)
                myMdnResponse = Value
            End Set
        End Property

        ' 返信時間チェック
        Public Property ResponseCheck() As String
            Get
                Return myResponseCheck
            End Get
            Set(ByVal Value As String)
                myResponseCheck = Value
            End Set
        End Property

        ' 返信時間
        Public Property ResponseTime() As String
            Get
                Return myResponseTime
            End Get
            Set(ByVal Value As String)
                myResponseTime = Value
            End Set
        End Property

        '=========================================================================
        ' サービス様向けコード（flow エラー GUI.Fax.Scan_To_Mail の発生を抑止する）
        '=========================================================================
        ' MDN要求
        <XmlIgnoreAttribute()> Public Property IsMdnRequest() As Boolean
            Get
                ' CBool accepts "True" and "False" without regard to case; an empty string or any
                ' other text raises InvalidCastException when this getter runs.
                Return CBool(myMdnRequest)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through the twin normalises the field; for example, setting MdnRequest
                ' to "true" and then IsMdnRequest = True stores "True".
                myMdnRequest = CStr(Value)
            End Set
        End Property

        ' DSN要求
        <XmlIgnoreAttribute()> Public Property IsDsnRequest() As Boolean
            Get
                Return CBool(myDsnRequest)
            End Get
            Set(ByVal Value As Boolean)
                myDsnRequest = CStr(Value)
            End Set
        End Property

        ' 受信用MDN返信
        <XmlIgnoreAttribute()> Public Property IsMdnResponse() As Boolean
            Get
                Return CBool(myMdnResponse)
            End Get
            Set(ByVal Value As Boolean)
                myMdnResponse = CStr(Value)
            End Set
        End Property

        ' 返信時間チェック
        <XmlIgnoreAttribute()> Public Property IsResponseCheck() As Boolean
            Get
                Return CBool(myResponseCheck)
            End Get
            Set(ByVal Value As Boolean)
                myResponseCheck = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CMdnDsn
            ' New applies the defaults first, and the setters below then replace every one of them
            ' with this instance's text.
            Dim objInfo As New CMdnDsn

            With objInfo
                .MdnRequest = Me.MdnRequest
                .DsnRequest = Me.DsnRequest
                .MdnResponse = Me.MdnResponse
                .ResponseCheck = Me.ResponseCheck
                .ResponseTime = Me.ResponseTime
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMdnDsn) As Boolean
            With objInfo

                ' The comparison is on text, not Boolean: MdnRequest "true" against "True" returns
                ' False here, although both IsMdnRequest values are True.
                If Not MdnRequest.Equals(.MdnRequest) = True Then
                    Return False
                End If

                If Not DsnRequest.Equals(.DsnRequest) = True Then
                    Return False
                End If

                If Not MdnResponse.Equals(.MdnResponse) = True Then
                    Return False
                End If

                If Not ResponseCheck.Equals(.ResponseCheck) = True Then
                    Return False
                End If

                ' Compared as text, so "24" and "024" count as different response times.
                If Not ResponseTime.Equals(.ResponseTime) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
