' Groups the counter admin settings, a size-counter collection and a function-count setting, into
' one record with a constructor, a Copy and an Equals. The constructor fills both members with new
' instances, so Copy and Equals can call into them without null checks. Both methods hand the work
' to each member's own Copy and Equals, so those two types decide how deep the copy goes and what
' counts as equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CCounter

#Region "Parameter"


        Private mySizeCounterSettingList As CSizeCounterSettingCollection

        Private myFunctionCountSetting As CFunctionCountSetting

#End Region

#Region "Parameter Accessor"

        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal value As CSizeCounterSettingCollection)
                mySizeCounterSettingList = value
            End Set
        End Property
        Public Property FunctionCountSetting() As CFunctionCountSetting
            Get
                Return myFunctionCountSetting
            End Get
            Set(ByVal value As CFunctionCountSetting)
                myFunctionCountSetting = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            mySizeCounterSettingList = New CSizeCounterSettingCollection
            myFunctionCountSetting = New CFunctionCountSetting
        End Sub

        ''' <summary>
        ''' Copy Function
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCounter
            ' Each member is replaced by the result of its own Copy rather than shared, so the new
            ' counter does not point to this instance's collection or function-count object.
            Dim myICounter As New CCounter
            With myICounter
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
                .FunctionCountSetting = Me.FunctionCountSetting.Copy()
            End With

            Return myICounter

        End Function

        ''' <summary>
        ''' Equal for Counter
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean

            ' objInfo must not be Nothing. The size-counter list is compared first, and a
            ' difference there returns False before the function-count setting is checked.
            With objInfo
                If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then Return False
                If Me.FunctionCountSetting.Equals(.FunctionCountSetting) = False Then Return False

            End With

            Return True

        End Function

    End Class

End Namespace
