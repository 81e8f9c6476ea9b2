' Holds two text values, one per tray. Copy assigns both to a new instance, and a typed Equals
' compares Tray1, then Tray2, ordinally, returning False at the first difference.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' デフォルトのビン選択
    ''' </summary>
    Public Class CBinSetting

        Private myTray1 As String = ""
        ''' <summary>
        ''' ピントレイ1が選択されていた事があるか
        ''' </summary>
        Public Property Tray1() As String
            Get
                Return Me.myTray1
            End Get
            Set(ByVal Value As String)
                Me.myTray1 = Value
            End Set
        End Property

        Private myTray2 As String = ""
        ''' <summary>
        ''' ピントレイ2が選択されていた事があるか
        ''' </summary>
        Public Property Tray2() As String
            Get
                Return Me.myTray2
            End Get
            Set(ByVal Value As String)
                Me.myTray2 = Value
            End Set
        End Property

        Public Function Copy() As CBinSetting
            Dim objReturn As New CBinSetting

            With objReturn

                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2

            End With

            Return objReturn
        End Function

        ''' <summary>
        ''' A Nothing argument, or a Nothing Tray1 or Tray2 on this side, throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean

            With objInfo

                If Me.Tray1.Equals(.Tray1) = False Then Return False
                If Me.Tray2.Equals(.Tray2) = False Then Return False

            End With

            Return True
        End Function
    End Class
End Namespace
