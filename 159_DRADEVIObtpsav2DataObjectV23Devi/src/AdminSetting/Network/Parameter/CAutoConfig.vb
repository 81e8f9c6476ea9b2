' Holds one auto-config entry with an index string, a name and an enable flag, all serialized to
' XML as strings. IsEnable, excluded from XML, reads and writes the same enable field as a
' Boolean. Copy and Equals work over all three fields.
Namespace AdminSetting.Network.Parameter
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfig
        Private myIndex As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' Defaults to the text "False", which CBool in IsEnable reads as False; this class uses
        ''' True/False text rather than On/Off.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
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

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

    #Region "Add_Ver1.5"
    #Region "Copy(), Equals()"
        Public Function Copy() As CAutoConfig
            'Copy()
            Dim ret As New CAutoConfig
            With ret
                .Index = Index
                .Name = Name
                .Enable = Enable
            End With
            Copy = ret
        End Function

        ''' <summary>
        ''' Returns False at the first ordinal, case-sensitive mismatch among Index, Name and
        ''' Enable; objInfo must not be Nothing. Example: Enable "False" against "false" is unequal
        ''' here, although IsEnable reads both as False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            'Equals()
            With objInfo
                If Index.Equals(.Index) = False Then
                    Equals = False
                ElseIf Name.Equals(.Name) = False Then
                    Equals = False
                ElseIf Enable.Equals(.Enable) = False Then
                    Equals = False
                Else
                    Equals = True
                End If
            End With
        End Function
    #End Region
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Properties
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as "True" or "False", which keeps Enable and IsEnable
                ' consistent.
                myEnable = Value
            End Set
        End Property
    #End Region
    End Class
End Namespace
