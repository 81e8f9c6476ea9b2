' Groups the counter settings: a collection of size-counter settings and a function-count setting.
' Both are created in the constructor, so Copy and Equals can call into them straight away.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCounter


#Region "Properties"
        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
        Public Property FunctionCountSetting() As CFunctionCountSetting
#End Region

#Region "Constructor"
        Public Sub New()
            SizeCounterSettingList = New CSizeCounterSettingCollection
            FunctionCountSetting = New CFunctionCountSetting
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CCounter
            ' Both members come from their own Copy methods, so the result matches this instance
            ' only as deeply as those methods copy.
            Dim cln As New CCounter
            With cln
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
                .FunctionCountSetting = Me.FunctionCountSetting.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            ' Delegates to each member's Equals, the list first. objInfo must not be Nothing.
            With objInfo
                If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then Return False
                If Me.FunctionCountSetting.Equals(.FunctionCountSetting) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
