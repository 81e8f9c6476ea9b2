Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' @Binding on BT_Marine
''' </summary>
Public Class CBinSetting
    ''' <summary>
    ''' Both trays start empty and are stored as given, without validation.
    ''' </summary>
    Private myTray1 As String = ""
    Private myTray2 As String = ""

    Public Property Tray1() As String
        Get
            Return myTray1
        End Get
        Set(ByVal Value As String)
            myTray1 = Value
        End Set
    End Property

    Public Property Tray2() As String
        Get
            Return myTray2
        End Get
        Set(ByVal Value As String)
            myTray2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CBinSetting to Other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CBinSetting
        Dim Other As CBinSetting = New CBinSetting
        With Other
            .Tray1 = Me.Tray1
            .Tray2 = Me.Tray2
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CBinSetting 
    ''' </summary>
    ''' <returns>TRUE/FALSE</returns>
    Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
        ' Ordinal, case-sensitive comparison of each tray. A Nothing argument, or a Nothing tray
        ' on this side, throws NullReferenceException.
        With objInfo
            If Not Me.Tray1.Equals(.Tray1) Then Return False
            If Not Me.Tray2.Equals(.Tray2) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
