' Groups two counter settings, a size counter collection and a function count setting, into one
' permanent admin setting. Copy and Equals visit the same two children in the same order and hand
' the work to each child's own Copy and Equals. A new child therefore has to be added to both
' methods.
Namespace AdminSetting.Permanent
    Public Class CCounter

        ' -----------------------------------------------------------------------------
        ' Variable Field
        ' -----------------------------------------------------------------------------
        Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection
        Private myFunctionCountSetting As New Parameter.CFunctionCountSetting

        ' -----------------------------------------------------------------------------
        ' Property
        ' -----------------------------------------------------------------------------
        Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
            Get
                Return Me.mySizeCounterSettingList
            End Get
            Set(ByVal value As Parameter.CSizeCounterSettingCollection)
                Me.mySizeCounterSettingList = value
            End Set
        End Property

        Public Property FunctionCountSetting() As Parameter.CFunctionCountSetting
            Get
                Return Me.myFunctionCountSetting
            End Get
            Set(ByVal value As Parameter.CFunctionCountSetting)
                Me.myFunctionCountSetting = value
            End Set
        End Property

        ' -----------------------------------------------------------------------------
        ' Copy Method
        ' -----------------------------------------------------------------------------
        Public Function Copy() As CCounter
            Dim objCCounter As New CCounter

            objCCounter.SizeCounterSettingList = Me.SizeCounterSettingList.Copy
            objCCounter.FunctionCountSetting = Me.FunctionCountSetting.Copy

            Return objCCounter
        End Function

        ' -----------------------------------------------------------------------------
        ' Compare Method
        ' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
            With objInfo
                If Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) Then Return False
                If Not Me.FunctionCountSetting.Equals(.FunctionCountSetting) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
