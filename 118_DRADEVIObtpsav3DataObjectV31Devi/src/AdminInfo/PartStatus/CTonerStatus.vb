' Carries one toner's status as five free-form strings: Color, Exist, Status, TemporaryRescue and
' LevelPer. Each starts as an empty string, so Copy and Equals work on a fresh instance. Copy
' produces a separate instance holding the same strings. Equals compares the five fields in that
' order and returns False at the first difference. CTonerStatusList stores these objects, and its
' Copy and Equals call the two methods here for each element.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class CTonerStatus

        Public Sub New()
        End Sub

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
        ''' LevelPer is kept as text, so no numeric range is enforced here; for example, '50' and
        ''' '050' compare as different.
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
        Public Function Copy() As CTonerStatus
            Dim objInfo As New CTonerStatus
            With objInfo
                .Color = Color
                .Exist = Exist
                .Status = Status
                .TemporaryRescue = TemporaryRescue
                .LevelPer = LevelPer
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' The comparison is ordinal, so 'Black' and 'black' differ. objInfo must not be Nothing,
        ''' and this object's fields must not be Nothing either.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean
            With objInfo
                If Not Color.Equals(.Color) Then Return False
                If Not Exist.Equals(.Exist) Then Return False
                If Not Status.Equals(.Status) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
                If Not LevelPer.Equals(.LevelPer) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
