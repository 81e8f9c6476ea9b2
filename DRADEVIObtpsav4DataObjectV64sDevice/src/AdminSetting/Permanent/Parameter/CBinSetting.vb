' Holds two text settings, Tray1 and Tray2, both starting empty; Copy duplicates them, and Equals
' compares them with ordinal, case-sensitive string equality.
Namespace AdminSetting.Permanent.Parameter
Public Class CBinSetting

#Region "<<Const>>"
#End Region

#Region "<<Variable>>"
    Private myTray1 As String
    Private myTray2 As String
#End Region

#Region "<<Properties>>"

    Public Property Tray1() As String
        Get
            Return Me.myTray1
        End Get
        Set(ByVal value As String)
            Me.myTray1 = value
        End Set
    End Property

    Public Property Tray2() As String
        Get
            Return Me.myTray2
        End Get
        Set(ByVal value As String)
            Me.myTray2 = value
        End Set
    End Property

#End Region

#Region "<<Constructor>>"
    ''' <summary>
    ''' Starting with "" rather than Nothing lets Equals run on a freshly built instance.
    ''' </summary>
    Public Sub New()
        Me.myTray1 = ""
        Me.myTray2 = ""
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CBinSetting
        Dim objCopy As New CBinSetting
        With objCopy
            .Tray1 = Me.Tray1
            .Tray2 = Me.Tray2
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' Returns False as soon as Tray1 differs. objInfo must not be Nothing, and a tray set to
    ''' Nothing on this side throws NullReferenceException rather than comparing unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
        With objInfo
            If Not Me.Tray1.Equals(.Tray1) Then Return False
            If Not Me.Tray2.Equals(.Tray2) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "<<Enum>>"

#End Region

End Class
End Namespace
