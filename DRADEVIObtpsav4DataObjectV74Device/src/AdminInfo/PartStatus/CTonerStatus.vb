' Holds one toner's color, existence, status, rescue text and level, all as strings, for XML
' serialization. Copy and Equals both walk all five properties, so a new property must be added to
' each.
Namespace AdminInfo.PartStatus
    ''' <summary>
    ''' No constructor is declared, so the implicit public parameterless one is what XmlSerializer
    ''' uses.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")>
    Public Class CTonerStatus

#Region " Property "
        Private myColor As String = ""
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        Private myExist As String = ""
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property

        Private myStatus As String = ""
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

        Private myTemporaryRescue As String = ""
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

        ''' <summary>
        ''' The level stays text, so Equals treats "50" and "050" as different values even though
        ''' they read as the same number.
        ''' </summary>
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property
#End Region

#Region " Method "
        Public Function Copy() As CTonerStatus
            Dim objInfo As New CTonerStatus
            With objInfo
                .Color = Me.Color
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
                .LevelPer = Me.LevelPer
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares case-sensitively, so Color values "Black" and "black" make instances unequal.
        ''' The argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean
            With objInfo
                If Not Me.Color.Equals(.Color) Then Return False
                If Not Me.Exist.Equals(.Exist) Then Return False
                If Not Me.Status.Equals(.Status) Then Return False
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
