' Wraps a single size-counter setting collection so it can be cloned and compared as one unit.
' Copy takes a new collection from the collection's own Copy, and Equals returns the collection's
' own Equals result.
Namespace AdminSetting.Permanent
''' <summary>
''' CCounterの概要の説明です
''' </summary>
Public Class CCounter
#Region "Member"
    Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection
#End Region

#Region "Property"
    Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
        Get
            Return mySizeCounterSettingList
        End Get
        Set(ByVal Value As Parameter.CSizeCounterSettingCollection)
            ' Keeps the caller's reference as given. It must not be Nothing, since Copy and Equals
            ' call methods on it.
            mySizeCounterSettingList = Value
        End Set
    End Property

#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CCounterオブジェクト</returns>
    Public Function Copy() As CCounter
        Dim objInfo As New CCounter
        With objInfo
            .SizeCounterSettingList = Me.SizeCounterSettingList.Copy

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCCounterオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CCounter) As Boolean
        With objInfo
            ' objInfo must not be Nothing. The result is exactly that of the collection's Equals.
            If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then
                Return False
            End If
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
