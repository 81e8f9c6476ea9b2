' Holds two tray values as text, Tray1 and Tray2, with Copy assigning both to a new instance and
' Equals comparing them ordinally in that order.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' ビン設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBinSetting
        ''' <summary>
        ''' ビン1
        ''' </summary>
        ''' <remarks></remarks>
        Private myTray1 As String = ""
        ''' <summary>
        ''' ビン2
        ''' </summary>
        ''' <remarks></remarks>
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

        Public Function Copy() As CBinSetting
            Dim objCopy As CBinSetting

            objCopy = New CBinSetting

            With objCopy
                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CBinSetting) As Boolean
            With objInfo
                ' Both fields start empty, so two new instances are equal; a Nothing argument
                ' throws NullReferenceException when .Tray1 is read.
                If Not Me.Tray1.Equals(.Tray1) Then Return False
                If Not Me.Tray2.Equals(.Tray2) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
