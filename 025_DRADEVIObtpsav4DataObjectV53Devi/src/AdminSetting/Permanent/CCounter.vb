' Holds two counter settings, a size-counter collection and a function-count setting, and gives
' the pair copy and equality operations that delegate to those members. Both fields start as new
' instances, so neither property is Nothing unless a caller assigns Nothing. Copy and Equals walk
' the members in the same order, so any member added later must be handled in both for a copy to
' stay equal to its source.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CCounter
        Private mySizeCounterSettingList As CSizeCounterSettingCollection = New CSizeCounterSettingCollection()
        Private myFunctionCountSetting As CFunctionCountSetting = New CFunctionCountSetting()

        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                Return Me.mySizeCounterSettingList
            End Get
            Set(ByVal value As CSizeCounterSettingCollection)
                Me.mySizeCounterSettingList = value
            End Set
        End Property

        Public Property FunctionCountSetting() As CFunctionCountSetting
            Get
                Return Me.myFunctionCountSetting
            End Get
            Set(ByVal value As CFunctionCountSetting)
                Me.myFunctionCountSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCounter
            ' Builds the result through the parameterless constructor, then replaces both default
            ' members with the results of their own Copy methods rather than the original
            ' references.
            Dim cls As New CCounter
            With cls
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
                .FunctionCountSetting = Me.FunctionCountSetting.Copy()
            End With
            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            With objInfo
                ' Stops at the first mismatch, so the function-count setting is compared only when
                ' the size-counter lists match; objInfo must not be Nothing.
                If (Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList)) Then
                    Return False
                ElseIf (Not Me.FunctionCountSetting.Equals(.FunctionCountSetting)) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
