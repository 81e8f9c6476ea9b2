' One link between a target host address and two indexes, one to the device and one to the data
' exported to or imported from it. Copy duplicates the three fields into a new object.
Namespace MaintenanceData
    ''' <summary>
    ''' データをエクスポート・インポートする目標機器とエクスポートデータの情報一組
    ''' </summary>
    Public Class CTargetRelation
        ''' <summary>
        ''' エクスポート目標機器のホスト名
        ''' </summary>
        Public HostAddress As String
        ''' <summary>
        ''' 目標機器の情報を格納するコレクション内のインデックス
        ''' </summary>
        Public DeviceIndex As Integer
        ''' <summary>
        ''' 目標機器にエクスポート/インポートするデータのインデックス
        ''' </summary>
        Public DataIndex As Integer

        ''' <summary>
        ''' Leaves HostAddress as Nothing and both indexes at 0.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal _HostAddress As String, ByVal _DeviceIndex As Integer, ByVal _DataIndex As Integer)
            Me.HostAddress = _HostAddress
            Me.DeviceIndex = _DeviceIndex
            Me.DataIndex = _DataIndex
        End Sub

        ''' <summary>
        ''' コピーを作成して返す
        ''' </summary>
        ''' <returns>自身のコピー</returns>
        Public Function Copy() As CTargetRelation
            ' Strings are immutable and the indexes are values, so the copy shares nothing that
            ' can be changed.
            Dim oret As New CTargetRelation

            oret.HostAddress = HostAddress
            oret.DeviceIndex = DeviceIndex
            oret.DataIndex = DataIndex

            Return oret
        End Function
    End Class
End Namespace
