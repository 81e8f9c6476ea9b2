' Describes one auto-configuration entry by index, name and enable flag, all kept as strings for
' XML serialization. Unlike the On/Off classes nearby, the flag is stored as Boolean text "True"
' or "False": IsEnable converts it with CBool and writes it back with CStr. Copy and Equals go
' through the three string properties, and CAutoConfigList relies on both for its own copy and
' comparison.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfig
        ''' <summary>
        ''' Index is free text; nothing here checks that it is numeric or unique.
        ''' </summary>
        Private myIndex As String
        Private myName As String
        Private myEnable As String

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Creates a new CAutoConfig instance. 
        ''' Default values:
        ''' Index = ""
        ''' Name = ""
        ''' Enable = False
        ''' </summary>
        Public Sub New()
            Me.myIndex = ""
            Me.myName = ""
            ' Stored as the text "False" so that CBool in IsEnable can parse it straight after
            ' construction.
            Me.myEnable = "False"
        End Sub

        ''' <summary>
        ''' Copies current CAutoConfig instance.
        ''' </summary>
        ''' <returns>New CAutoConfig instance</returns>
        Public Function Copy() As CAutoConfig
            Dim ItemCopy As New CAutoConfig
            With ItemCopy
                .Index = Me.Index
                .Name = Me.Name
                .Enable = Me.Enable
            End With
            Return ItemCopy
        End Function

        ''' <summary>
        ''' Compares all CAutoConfig property values between the current instance and the argument.
        ''' </summary>
        ''' <param name="objInfo">The object to be compared</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            ' Comparison is ordinal and case-sensitive, so "false" and "False" differ here even
            ' though both read as False through IsEnable. objInfo and this instance's strings must
            ' be non-Nothing.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text (zero is False,
                ' any other number True). An empty string or other text throws
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False".
                Me.myEnable = CStr(value)
            End Set
        End Property


    End Class

End Namespace
