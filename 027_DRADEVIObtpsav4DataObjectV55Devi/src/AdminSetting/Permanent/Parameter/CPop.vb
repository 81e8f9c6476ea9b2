Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Mail server settings. Port, Interval and Timeout are text, not numbers, so a non-numeric
    ''' value passes through Copy and Equals unchanged. Password is copied and compared like any
    ''' other field.
    ''' </summary>
    Public Class CPop

#Region "Variable"
        Private myAddress As String
        Private myServerType As String
        Private myPort As String
        Private myName As String
        Private myPassword As String
        Private myAuto As String
        Private myInterval As String
        Private myTimeout As String
#End Region

#Region "Property"
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Public Property Port() As String
            Get
                Return myPort
            End Get
            Set(ByVal value As String)
                myPort = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' Backed by myAuto, but serialized under the property name AutoInfo. Renaming the property
        ''' changes the XML element.
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property

        Public Property Interval() As String
            Get
                Return myInterval
            End Get
            Set(ByVal value As String)
                myInterval = value
            End Set
        End Property

        Public Property Timeout() As String
            Get
                Return myTimeout
            End Get
            Set(ByVal value As String)
                myTimeout = value
            End Set
        End Property
#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        ''' <summary>
        ''' All fields start as "" so Equals can dereference each one.
        ''' </summary>
        Public Sub New()
            myAddress = ""
            myServerType = ""
            myPort = ""
            myName = ""
            myPassword = ""
            myAuto = ""
            myInterval = ""
            myTimeout = ""
        End Sub
#End Region

#Region "Method"
        Public Function Copy() As CPop
            Dim obNew As New CPop
            With obNew
                .Address = Me.Address
                .ServerType = Me.ServerType
                .Port = Me.Port
                .Name = Me.Name
                .Password = Me.Password
                .AutoInfo = Me.AutoInfo
                .Interval = Me.Interval
                .Timeout = Me.Timeout
            End With
            Return obNew
        End Function

        ''' <summary>
        ''' Numbers are compared as text, so a port of "110" and "0110" compare unequal. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPop) As Boolean
            With objInfo
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.Port.Equals(.Port) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.AutoInfo.Equals(.AutoInfo) Then Return False
                If Not Me.Interval.Equals(.Interval) Then Return False
                If Not Me.Timeout.Equals(.Timeout) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
