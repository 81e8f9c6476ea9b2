' Holds two admin counter settings, a size-counter collection and a function-count setting, and
' gives the pair value-style copy and comparison. Copy builds a fresh instance and replaces both
' parts with each part's own Copy result. Equals asks each part's own Equals in turn and stops at
' the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCounter
        Private mySizeCounterSettingList As CSizeCounterSettingCollection
        Private myFunctionCountSetting As CFunctionCountSetting

#Region " Public Property "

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

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Both parts are created here so that Copy and Equals work on a newly built instance,
        ''' since they call into both parts without a Nothing check.
        ''' </summary>
        Public Sub New()
            Me.mySizeCounterSettingList = New CSizeCounterSettingCollection
            Me.myFunctionCountSetting = New CFunctionCountSetting
        End Sub

        Public Function Copy() As CCounter
            Dim objCopy As New CCounter

            objCopy.SizeCounterSettingList = Me.SizeCounterSettingList.Copy
            objCopy.FunctionCountSetting = Me.FunctionCountSetting.Copy

            Return objCopy
        End Function

        ''' <summary>
        ''' Passing Nothing raises NullReferenceException when the With block reads its first
        ''' member.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean

            With objInfo
                If Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) Then Return False
                If Not Me.FunctionCountSetting.Equals(.FunctionCountSetting) Then Return False
            End With

            Return True
        End Function

#End Region
    End Class
End Namespace
