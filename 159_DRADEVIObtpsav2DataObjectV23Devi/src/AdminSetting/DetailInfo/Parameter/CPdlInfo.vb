' Describes one PDL entry reported by a device: its type, its version, and controller text. All
' three are plain strings. They start empty, are copied by reference (strings are immutable), and
' are compared ordinally in Equals. Instances are held in CPdlInfoCollection, whose Copy and
' Equals call these two methods for each item. Nothing here checks the format of the version text,
' so it is compared exactly as stored.
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>PDLInfo</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo

        ''' <summary>PdlType</summary>
        Private myPdlType As String
        ''' <summary>Version</summary>
        Private myVersion As String
        ''' <summary>ControllerInfo</summary>
        Private myControllerInfo As String

#Region "Property"

        ''' <summary>PdlType</summary>
        Public Property PdlType() As String
            Get
                Return myPdlType
            End Get
            Set(ByVal Value As String)
                myPdlType = Value
            End Set
        End Property
        ''' <summary>Version</summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property
        ''' <summary>ControllerInfo</summary>
        Public Property ControllerInfo() As String
            Get
                Return myControllerInfo
            End Get
            Set(ByVal Value As String)
                myControllerInfo = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on this object's values
        ''' without checking them first.
        ''' </summary>
        Public Sub New()
            myPdlType = ""
            myVersion = ""
            myControllerInfo = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' The new entry holds the same three strings; since strings cannot change, later setter
        ''' calls on either object do not affect the other.
        ''' </summary>
        Public Function Copy() As CPdlInfo
            Dim ret As New CPdlInfo

            With ret
                .PdlType = Me.PdlType
                .Version = Me.Version
                .ControllerInfo = Me.ControllerInfo
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. The checks run in the order PdlType, Version,
        ''' ControllerInfo and stop at the first difference. Entries with the same type but versions
        ''' "1" and "2" become unequal at the second check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            With objInfo
                If Not Me.PdlType.Equals(.PdlType) Then
                    Return False
                End If
                If Not Me.Version.Equals(.Version) Then
                    Return False
                End If
                If Not Me.ControllerInfo.Equals(.ControllerInfo) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
