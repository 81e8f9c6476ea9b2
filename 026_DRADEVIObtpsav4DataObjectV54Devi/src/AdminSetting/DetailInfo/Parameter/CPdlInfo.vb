' Describes one page description language entry by three strings: its type, a version and
' controller information, each starting as an empty string. The XmlType attribute places the type
' in the given XML namespace when it is serialized. Copy returns a new instance with the same
' three values, and Equals compares them in order.
Namespace AdminSetting.DetailInfo.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo

        Private myPdlType As String = ""
        Public Property PdlType() As String
            Get
                Return Me.myPdlType
            End Get
            Set(ByVal value As String)
                Me.myPdlType = value
            End Set
        End Property

        Private myVersion As String = ""
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        Private myControllerInfo As String = ""
        Public Property ControllerInfo() As String
            Get
                Return Me.myControllerInfo
            End Get
            Set(ByVal value As String)
                Me.myControllerInfo = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CPdlInfo
            Copy = New CPdlInfo()
            With Copy
                .PdlType = Me.PdlType
                .Version = Me.Version
                .ControllerInfo = Me.ControllerInfo
            End With
        End Function

        ''' <summary>
        ''' Returns False at the first differing field, comparing ordinally and case-sensitively.
        ''' objInfo must not be Nothing, nor may this instance's fields be, since members are called
        ''' on them. A Nothing field on objInfo just compares unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            With objInfo
                If Me.PdlType.Equals(.PdlType) = False Then
                    Return False
                End If

                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If

                If Me.ControllerInfo.Equals(.ControllerInfo) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
    End Class

End Namespace
