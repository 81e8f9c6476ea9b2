' Holds one toner's color, presence, state, temporary-rescue value and level as five strings that
' default to empty. Copy carries all five into a new instance. Equals checks them in declaration
' order, stopping at the first difference. CTonerStatusList builds its own Copy and Equals on
' these two methods.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace AdminInfo.PartStatus
<XmlType(Namespace:="DataObjectV51.Device.AdminInfo.PartStatus")> _
Public Class CTonerStatus
    Private myColor As String = ""
    Private myExist As String = ""
    Private myStatus As String = ""
    Private myTemporaryRescue As String = ""
    ''' <summary>
    ''' The level is kept as text, so Equals compares spelling rather than numeric value: "50" and
    ''' "050" are unequal.
    ''' </summary>
    Private myLevelPer As String = ""

    Public Property Color() As String
        Get
            Return myColor
        End Get
        Set(ByVal Value As String)
            myColor = Value
        End Set
    End Property
    Public Property Exist() As String
        Get
            Return myExist
        End Get
        Set(ByVal Value As String)
            myExist = Value
        End Set
    End Property
    Public Property Status() As String
        Get
            Return myStatus
        End Get
        Set(ByVal Value As String)
            myStatus = Value
        End Set
    End Property
    Public Property TemporaryRescue() As String
        Get
            Return myTemporaryRescue
        End Get
        Set(ByVal Value As String)
            myTemporaryRescue = Value
        End Set
    End Property
    Public Property LevelPer() As String
        Get
            Return myLevelPer
        End Get
        Set(ByVal Value As String)
            myLevelPer = Value
        End Set
    End Property

    ''' <summary>
    ''' Each of the five fields is assigned from this instance. Any field added to the class must
    ''' also be added here, or copies will compare unequal.
    ''' </summary>
    Public Function Copy() As CTonerStatus
        Dim objRtn As CTonerStatus

        objRtn = New CTonerStatus
        With objRtn
            .Color = Color
            .Exist = Exist
            .Status = Me.Status
            .TemporaryRescue = TemporaryRescue
            .LevelPer = LevelPer

        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Overloads leaves Object.Equals(Object) as reference equality, so list lookups do not use
    ''' this method. It returns False at the first of the five fields that differs, and objInfo must
    ''' not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean
        With objInfo

            If Me.Color.Equals(.Color) = False Then
                Return False
            End If

            If Me.Exist.Equals(.Exist) = False Then
                Return False
            End If

            If Me.Status.Equals(.Status) = False Then
                Return False
            End If

            If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                Return False
            End If

            If Me.LevelPer.Equals(.LevelPer) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
