' Holds two string values, Tray1 and Tray2, with a copy that duplicates both and an equality check
' that compares Tray1, then Tray2.
Namespace AdminSetting.Permanent.Parameter
    Public Class CBinSetting
#Region "Member Varaiable"
        ''' <summary>
        ''' Defaults of "" keep both fields non-Nothing, which Equals relies on for this instance's
        ''' side.
        ''' </summary>
        Private myTray1 As String = ""
        Private myTray2 As String = ""
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Tray1
        '----------------------------------------------------------------------------------------------------
        Public Property Tray1() As String
            Get
                Return Me.myTray1
            End Get
            Set(ByVal Value As String)
                Me.myTray1 = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Tray2
        '----------------------------------------------------------------------------------------------------
        Public Property Tray2() As String
            Get
                Return Me.myTray2
            End Get
            Set(ByVal Value As String)
                Me.myTray2 = Value
            End Set
        End Property

#End Region

#Region "IClone"
        '--------------------------------------------------------------------------------------------
        '　機能：Copy
        '　引数：なし
        '　戻値：CBinSetting
        '--------------------------------------------------------------------------------------------
        Public Function Copy() As CBinSetting
            Dim dest As New CBinSetting

            ' Only strings are involved, so assigning them yields a copy that shares nothing
            ' mutable with this instance.
            With dest
                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2
            End With

            Return dest
        End Function

        '--------------------------------------------------------------------------------------------
        '　機能：Equals
        '　引数：CBinSetting
        '　戻値：Boolean
        '--------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal, so "1" and "01" count as
            ' different.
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
#End Region

    End Class
End Namespace
