' Holds two tray strings, Tray1 and Tray2, both starting empty. Copy returns a new instance
' holding the same values, and the typed Equals compares them.
Namespace AdminSetting.Permanent.Parameter
    Public Class CBinSetting
        Private myTray1 As String = ""
        Private myTray2 As String = ""

        Public Property Tray1() As String
            Get
                Return myTray1
            End Get
            Set(ByVal value As String)
                myTray1 = value
            End Set
        End Property

        Public Property Tray2() As String
            Get
                Return myTray2
            End Get
            Set(ByVal value As String)
                myTray2 = value
            End Set
        End Property

        Public Function Copy() As CBinSetting
            Dim objBinSetting As New CBinSetting

            With objBinSetting
                .Tray1 = Tray1
                .Tray2 = Tray2
            End With

            Return objBinSetting
        End Function

        ''' <summary>
        ''' Compares Tray1 then Tray2 ordinally and case-sensitively. A Nothing argument, or a
        ''' Nothing Tray1 or Tray2 here, throws NullReferenceException rather than returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
            With objInfo
                If Me.Tray1.Equals(.Tray1) = False Then
                    Return False
                End If
                If Me.Tray2.Equals(.Tray2) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
