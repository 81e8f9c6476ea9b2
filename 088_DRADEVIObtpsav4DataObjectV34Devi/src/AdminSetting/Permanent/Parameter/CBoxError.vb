Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' 4桁を超えるIDの使用,未登録BOXの使用 on BT_Marine
''' </summary>
Public Class CBoxError
    ''' <summary>
    ''' Both fields start empty and are stored as given, without validation.
    ''' </summary>
    Private myOver4Digit As String = ""
    Private myUnregisteredBox As String = ""

    Public Property Over4Digit() As String
        Get
            Return myOver4Digit
        End Get
        Set(ByVal Value As String)
            myOver4Digit = Value
        End Set
    End Property

    Public Property UnregisteredBox() As String
        Get
            Return myUnregisteredBox
        End Get
        Set(ByVal Value As String)
            myUnregisteredBox = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of  CBoxError to Other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CBoxError
        Dim Other As CBoxError = New CBoxError
        With Other
            .Over4Digit = Me.Over4Digit
            .UnregisteredBox = Me.UnregisteredBox
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CBoxError
    ''' </summary>
    ''' <returns>TRUE/FALSE</returns>
    Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean
        With objInfo
            ' Ordinal, case-sensitive comparison. A Nothing argument, or a Nothing field on this
            ' side, throws NullReferenceException.
            If Not Me.Over4Digit.Equals(.Over4Digit) Then Return False
            If Not Me.UnregisteredBox.Equals(.UnregisteredBox) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
