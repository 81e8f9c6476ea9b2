' Describes a binding setting as four strings: whether the information is automatic, whether
' binding is on, the side (see the Bind_ constants) and a value. Keeping them as strings means
' they serialize as XML text. The constructor calls SetDefault, so a new instance starts with
' AutoInfo "True", Enable "False", Direction "Top" and Value "0". IsAutoInfo and IsEnable give
' Boolean views over the same two fields and are excluded from XML, so only the string properties
' are written.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Bind
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CBind

    #Region "Constant"
        ''' <summary>
        ''' Direction values; SetDefault uses Bind_Top. The Direction setter accepts any text, so
        ''' other values pass through unchanged.
        ''' </summary>
        Public Const Bind_Top As String = "Top"
        Public Const Bind_Left As String = "Left"
    #End Region

    #Region "Member"
        Private myAutoInfo As String
        Private myEnable As String
        Private myDirection As String
        Private myValue As String
    #End Region

    #Region "Property"
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set

        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set

        End Property

        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set

        End Property

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        Public Sub New()
            SetDefault()
        End Sub
    #End Region

    #Region "Method"
        Public Function Copy() As CBind
            Dim objBind As New CBind
            With objBind
                .AutoInfo = AutoInfo
                .Enable = Enable
                .Direction = Direction
                .Value = Value
            End With

            Return objBind
        End Function

        ''' <summary>
        ''' Checks AutoInfo, Enable, Direction and Value in that order with ordinal string
        ''' comparison and returns on the first mismatch. If objInfo is Nothing, or a field on this
        ''' instance is Nothing, an exception is raised instead of a False result.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBind) As Boolean
            Dim bind As CBind = objInfo
            If Not AutoInfo.Equals(bind.AutoInfo) Then
                Return False
            ElseIf Not Enable.Equals(bind.Enable) Then
                Return False
            ElseIf Not Direction.Equals(bind.Direction) Then
                Return False
            ElseIf Not Value.Equals(bind.Value) Then
                Return False
            End If
            bind = Nothing
            Return True
        End Function

        Public Sub SetDefault()
            ' The Boolean literals are stored as their text, "True" and "False", which the Is…
            ' properties below convert back to Boolean.
            myAutoInfo = True
            myEnable = False
            myDirection = Bind_Top
            myValue = "0"
        End Sub

    #End Region

        ''' <summary>
        ''' Reading converts the stored text to Boolean, so text that VB cannot convert raises an
        ''' error. Writing stores "True" or "False" in the same field that AutoInfo exposes.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = value
            End Set

        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set

        End Property



    End Class
End Namespace
