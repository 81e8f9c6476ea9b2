' Holds the auto tray selection setting: an Enable string starting as "False", plus a CEachTray
' and a CPriorityTrayCollection, both created with the instance. Copy copies Enable and calls Copy
' on the two children. Equals compares Enable as a string and then defers to each child's Equals.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoTraySelect
        Private myEnable As String = "False"
        Private myEachTray As New CEachTray
        Private myPriorityTrayList As New CPriorityTrayCollection

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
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
                Return myPriorityTrayList
            End Get
            Set(ByVal value As CPriorityTrayCollection)
                myPriorityTrayList = value
            End Set
        End Property


        ''' <summary>
        ''' The children are duplicated through their own Copy methods, so the new instance does not
        ''' share them; a child property set to Nothing makes this call throw.
        ''' </summary>
        Public Function Copy() As CAutoTraySelect
            Dim objAutoTraySelect As New CAutoTraySelect

            With objAutoTraySelect
                .Enable = Enable
                .EachTray = EachTray.Copy
                .PriorityTrayList = PriorityTrayList.Copy
            End With

            Return objAutoTraySelect
        End Function

        ''' <summary>
        ''' Enable is compared with ordinal String.Equals, so "False" and "false" differ. The tray
        ''' comparisons, including whether list order counts, depend on the child types' Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.EachTray.Equals(.EachTray) = False Then
                    Return False
                End If
                If Me.PriorityTrayList.Equals(.PriorityTrayList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

    End Class
End Namespace
