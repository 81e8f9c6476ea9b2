' Holds per-user send settings as XML-serializable strings: one class has a send flag, a limit
' switch and a limit value, and the other has only a send flag. Flags are kept as the text
' "True"/"False" so XmlSerializer writes them as strings, while the XmlIgnore'd Boolean properties
' convert through CBool and CStr for use in code. Each class pairs a Copy, a field-by-field Equals
' and a SetDefault that writes back the same values the field initializers give.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>CUserBwSend</summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CUserBwSend
        ''' <summary>mySend</summary>
        Private mySend As String = Boolean.FalseString

        ''' <summary>myLimitOn</summary>
        Private myLimitOn As String = Boolean.FalseString

        ''' <summary>myLimit</summary>
        Private myLimit As String = String.Empty

        ''' <summary>Sendプロパティ</summary>
        Public Property Send() As String
            Get
                Return Me.mySend
            End Get
            Set(ByVal value As String)
                Me.mySend = value
            End Set
        End Property

        ''' <summary>LimitOnプロパティ</summary>
        Public Property LimitOn() As String
            Get
                Return Me.myLimitOn
            End Get
            Set(ByVal value As String)
                Me.myLimitOn = value
            End Set
        End Property

        ''' <summary>Limitプロパティ</summary>
        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal value As String)
                Me.myLimit = value
            End Set
        End Property

        ''' <summary>コピー&クリア</summary>
        ''' <returns>View</returns>
        Public Function Copy() As CUserBwSend
            ' Builds a new instance and assigns all three strings, so a later Set on either object
            ' does not affect the other.
            Dim info As New CUserBwSend()
            With info
                .Send = Me.Send
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return info
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較クラス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserBwSend) As Boolean
            ' The comparison is ordinal and case-sensitive, so "true" and "True" differ here;
            ' objInfo and this object's strings must not be Nothing, or the call throws
            ' NullReferenceException.
            With objInfo
                If Not Me.Send.Equals(.Send) Then Return False
                If Not Me.LimitOn.Equals(.LimitOn) Then Return False
                If Not Me.Limit.Equals(.Limit) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            Me.mySend = Boolean.FalseString
            Me.myLimitOn = Boolean.FalseString
            Me.myLimit = String.Empty
        End Sub

        '''<summary>IsSend</summary>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case or a numeric string (for example "0"
                ' gives False and "1" gives True); any other text throws InvalidCastException.
                Return CBool(Me.mySend)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", so a value set through here is always in
                ' canonical form, e.g. a stored "1" becomes "True" after IsSend = IsSend.
                Me.mySend = CStr(value)
            End Set
        End Property

        ''' <summary>IsLimitOn</summary>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                Return CBool(Me.myLimitOn)
            End Get
            Set(ByVal value As Boolean)
                Me.myLimitOn = CStr(value)
            End Set
        End Property
    End Class

    ''' <summary>CUserColorSend</summary>
    <XmlType(TypeName:="UserColorSend")> _
    Public Class CUserColorSend
        ''' <summary>mySend</summary>
        Private mySend As String = Boolean.FalseString

        ''' <summary>Sendプロパティ</summary>
        Public Property Send() As String
            Get
                Return Me.mySend
            End Get
            Set(ByVal value As String)
                Me.mySend = value
            End Set
        End Property

        ''' <summary>コピー&クリア</summary>
        ''' <returns>View</returns>
        Public Function Copy() As CUserColorSend
            Dim info As New CUserColorSend()
            With info
                .Send = Me.Send
            End With
            Return info
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較クラス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserColorSend) As Boolean
            With objInfo
                ' Unlike CUserBwSend, both sides are lowercased first, so "TRUE" equals "true";
                ' Send on either side must not be Nothing.
                If Not Me.Send.ToLower.Equals(.Send.ToLower) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            Me.mySend = Boolean.FalseString
        End Sub

        ''' <summary>IsSend</summary>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                Return CBool(Me.mySend)
            End Get
            Set(ByVal value As Boolean)
                Me.mySend = CStr(value)
            End Set
        End Property
    End Class
End Namespace
