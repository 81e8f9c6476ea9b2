' Holds the output destination setting for two trays as strings that start empty. Copy moves both
' values into a new instance. Equals compares Tray1 and then Tray2, returning False at the first
' mismatch.
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Output destination setting for Tray1 and Tray2
''' </summary>
''' <remarks></remarks>
Public Class CBinSetting

#Region "Constructor"

    Public Sub New()
        ' Starting both trays as empty strings lets Equals call String.Equals on a new instance
        ' without hitting Nothing.
        myTray1 = ""
        myTray2 = ""
    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CBinSetting
        Dim objNewObj As New CBinSetting

        With objNewObj
            .Tray1 = Me.Tray1
            .Tray2 = Me.Tray2
        End With

        Return objNewObj
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CBinSetting) As Boolean

        With objInfo
            ' The comparison is ordinal and case-sensitive. Nothing passed as objInfo raises
            ' NullReferenceException at this line.
            If Not Me.Tray1.Equals(.Tray1) Then Return False
            If Not Me.Tray2.Equals(.Tray2) Then Return False

        End With

        ' Assigning to the function name returns True once both trays matched.
        Equals = True
    End Function

#End Region

#Region "Properties"

#Region "Tray1"
    Private myTray1 As String
#End Region

#Region "Tray2"
    Private myTray2 As String

#End Region

    ''' <summary>
    ''' Tray1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Tray1() As String
        Get
            Return myTray1
        End Get
        Set(ByVal Value As String)
            myTray1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Tray2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Tray2() As String
        Get
            Return myTray2
        End Get
        Set(ByVal Value As String)
            myTray2 = Value
        End Set
    End Property

#End Region


End Class
End Namespace
