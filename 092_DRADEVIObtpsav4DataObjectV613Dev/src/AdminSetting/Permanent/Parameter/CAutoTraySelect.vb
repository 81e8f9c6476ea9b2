' Holds the automatic tray selection switch as text, a per-tray setting object and a priority tray
' collection. Copy takes the two objects through their own Copy methods. Equals compares the
' switch text and then both objects, stopping at the first difference.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Automatic Tray Select Info.
    ''' </summary>
    Public Class CAutoTraySelect

        ''' <summary>
        ''' Stored as a string with default "False", so "false" and "False" are different values to
        ''' Equals.
        ''' </summary>
        Private myEnable As String = "False"

        Private myEachTray As New CEachTray

        Private myPriorityTrayList As New CPriorityTrayCollection

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property EachTray() As CEachTray
            Get
                Return myEachTray
            End Get
            Set(ByVal value As CEachTray)
                myEachTray = value
            End Set
        End Property

        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return Me.myPriorityTrayList
            End Get
            Set(ByVal value As CPriorityTrayCollection)
                Me.myPriorityTrayList = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy all info.
        ''' </summary>
        Public Function Copy() As CAutoTraySelect
            Dim objNewInstance As New CAutoTraySelect

            With objNewInstance
                .Enable = Me.Enable
                .EachTray = Me.EachTray.Copy()
                .PriorityTrayList = Me.PriorityTrayList.Copy()
            End With

            Return objNewInstance
        End Function

        ''' <summary>
        ''' Compare all info.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            ' objInfo must not be Nothing, and neither may Enable, EachTray or PriorityTrayList on
            ' Me; how the collection matches is decided by its own Equals.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.EachTray.Equals(.EachTray) Then
                    Return False
                End If
                If Not Me.PriorityTrayList.Equals(.PriorityTrayList) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
