Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Wraps the machine setting collection for group settings.
    ''' </summary>
    Public Class CGroupSetting
        Private myMachineSettingList As CMachineSettingCollection

        Public Property MachineSettingList() As CMachineSettingCollection
            Get
                Return myMachineSettingList
            End Get
            Set(ByVal Value As CMachineSettingCollection)
                myMachineSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' Creating the collection here lets Copy and Equals call into it without a Nothing check.
        ''' Copy then replaces this instance with a copy.
        ''' </summary>
        Public Sub New()
            myMachineSettingList = New CMachineSettingCollection
        End Sub

        Public Function Copy() As CGroupSetting
            Dim objAns As CGroupSetting = New CGroupSetting()
            With objAns
                .MachineSettingList = Me.MachineSettingList.Copy()
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The result is whatever the collection's Equals returns.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupSetting) As Boolean
            With objInfo
                If Me.MachineSettingList.Equals(.MachineSettingList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
