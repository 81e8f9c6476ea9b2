Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' HTTP -  Class
    ''' </summary>
    <XmlType(TypeName:="Http")> _
    Public Class CHttp
        ''' <summary>
        '''  Enable HTTP Function(True/False).
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        '''  Enable HTTP Function(True/False).
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        '''  Port No setting group
        ''' </summary>
        Private myPortList As Parameter.CPortList
        ''' <summary>
        '''  Port No setting group
        ''' </summary>
        Public Property PortList() As Parameter.CPortList
            Get
                Return Me.myPortList
            End Get
            Set(ByVal value As Parameter.CPortList)
                Me.myPortList = value
            End Set
        End Property

        ''' <summary>
        ''' WebDAV group
        ''' </summary>
        Private myWebDavServerSetting As Parameter.CWebDavServerSetting
        ''' <summary>
        ''' WebDAV group
        ''' </summary>
        Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal value As Parameter.CWebDavServerSetting)
                myWebDavServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The nested groups exist from construction, and Copy and Equals call into them with no
        ''' null check. Setting either one to Nothing makes both methods throw
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New()
            'Default value - Method 3
            ''' <remarks>Device Policy</remarks>
            Me.myEnable = Boolean.FalseString
            Me.myPortList = New Parameter.CPortList
            Me.myWebDavServerSetting = New Parameter.CWebDavServerSetting
        End Sub

        ''' <summary>
        ''' Copy properties from one class to another
        ''' </summary>
        ''' <returns>CHttp object</returns>
        Public Function Copy() As CHttp
            'Create an instance of the class.
            Dim objInfo As New CHttp
            ' The nested groups go through their own Copy methods. Assigning them directly would
            ' leave both objects holding the same instances. Enable is a string and can be
            ' assigned directly.
            With objInfo
                .Enable = Me.Enable
                .PortList = Me.PortList.Copy
                .WebDavServerSetting = Me.WebDavServerSetting.Copy()
            End With
            'Return result
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare properties of one class to another
        ''' </summary>
        ''' <returns>Boolean, True - all properties of 2 class are equal, False - several properties differ</returns>
        Public Function Equals(ByVal objInfo As CHttp) As Boolean
            ' Checks run in order and return False at the first difference. Enable is compared
            ' ordinally and case-sensitively. The nested groups use their own Equals overloads. A
            ' Nothing argument throws NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortList.Equals(.PortList) Then Return False
                If Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
