' Holds a group's machine settings as one collection that is created empty on construction and can
' be replaced through its property. Copy builds a new group filled from the collection's own Copy,
' and Equals hands the whole comparison to the collection's Equals, so both results depend
' entirely on CMachineSettingCollection.
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' グループ設定 用クラス
    ''' </summary>
    Public Class CGroupSetting

#Region "Declaration"

        Private myMachineSettingList As CMachineSettingCollection

#End Region

#Region "Field"

        ''' <summary>
        ''' MachineSetting List
        ''' </summary>
        Public Property MachineSettingList() As CMachineSettingCollection
            Get
                Return Me.myMachineSettingList
            End Get
            Set(ByVal Value As CMachineSettingCollection)
                Me.myMachineSettingList = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()

            ' Starting with an empty collection lets Copy and Equals call into MachineSettingList
            ' without a null check, unless a caller later assigns Nothing to it.
            Me.myMachineSettingList = New CMachineSettingCollection()

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CGroupSetting
            Dim objRtn As New CGroupSetting

            With objRtn
                .MachineSettingList = Me.MachineSettingList.Copy()
            End With

            Return objRtn
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CGroupSetting) As Boolean

            ' objInfo must not be Nothing, because reading its MachineSettingList through With
            ' would then throw NullReferenceException instead of returning False.
            With objInfo

                'MachineSetting
                If Not Me.MachineSettingList.Equals(.MachineSettingList) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
