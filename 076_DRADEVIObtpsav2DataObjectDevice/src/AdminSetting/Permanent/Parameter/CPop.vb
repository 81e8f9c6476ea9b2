' Holds a POP server configuration as eight strings: address, server type, port, name, password,
' auto flag, interval and timeout. All of them default to empty. Copy duplicates every field.
' Equals compares them in declaration order as exact text and stops at the first difference.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPop

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myAddress As String
        Private myServerType As String
        ''' <summary>
        ''' The port is text, not a number. Values like "110" and " 110" compare as different, and
        ''' nothing in this class range-checks the port.
        ''' </summary>
        Private myPort As String
        Private myName As String
        ''' <summary>
        ''' The password is held, copied and compared as plain text like the other fields.
        ''' </summary>
        Private myPassword As String
        Private myAuto As String
        Private myInterval As String
        Private myTimeout As String

#Region "Public Property"

        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access ServerType
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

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

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Name
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Password
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' This property is named AutoInfo, while its field is myAuto. XmlSerializer names the
        ''' element after the property, so the element is AutoInfo.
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


        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myAddress = ""
            myServerType = ""
            myPort = ""
            myName = ""
            myPassword = ""
            myAuto = ""
            myInterval = ""
            ' Interval and Timeout start empty like the other fields and are never parsed here.
            ' Every field is non-Nothing at this point, which Equals needs.
            myTimeout = ""

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied Pop object</returns>
        Public Function Copy() As CPop

            ' All eight members are immutable strings, so the new object shares nothing that could
            ' change underneath it.
            Dim objResult As New CPop()
            With objResult
                .Address = Address
                .ServerType = ServerType
                .Port = Port
                .Name = Name
                .Password = Password
                .AutoInfo = AutoInfo
                .Interval = Interval
                .Timeout = Timeout
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CPop) As Boolean

            With objInfo
                ' The checks run from Address through Timeout in declaration order. For example,
                ' two configurations that differ only in Interval pass six checks and return False
                ' at the seventh.
                If Address.Equals(.Address) = False Then Return False
                If ServerType.Equals(.ServerType) = False Then Return False
                If Port.Equals(.Port) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                If AutoInfo.Equals(.AutoInfo) = False Then Return False
                If Interval.Equals(.Interval) = False Then Return False
                If Timeout.Equals(.Timeout) = False Then Return False

                ' This line is reached only when all eight strings match exactly, including their
                ' case.
                Return True
            End With

        End Function
#End Region
    End Class
End Namespace
