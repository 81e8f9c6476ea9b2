' Wraps a single collection of size-counter settings with the same Copy/Equals pair as the other
' permanent admin settings. Both methods delegate to the collection's own Copy and Equals, so
' cloning depth and comparison rules are those of CSizeCounterSettingCollection.
Namespace AdminSetting.Permanent
Public Class CCounter
    Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection
    Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
        Get
            Return mySizeCounterSettingList
        End Get
        Set(ByVal Value As Parameter.CSizeCounterSettingCollection)
            mySizeCounterSettingList = Value
        End Set
    End Property

    Public Function Copy() As CCounter
        Dim objCopy As New CCounter

        With objCopy
            .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Throws if objInfo is Nothing, because its property is read before any check.
    ''' </summary>
    Public Function Equals(objInfo As CCounter) As Boolean
        With Me
            If Not .SizeCounterSettingList.Equals(objInfo.SizeCounterSettingList) Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
