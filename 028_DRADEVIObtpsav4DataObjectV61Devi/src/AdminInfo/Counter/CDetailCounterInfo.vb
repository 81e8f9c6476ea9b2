' Groups two counter lists, one by size and one by mode, into a single object that can be copied
' and compared as a unit. The constructor creates both lists, so a new instance is ready to fill.
' Copy and Equals each hand off to the lists' own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    ''' <summary>
    '''  DetailCounterInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

        Private myBySizeCounterInfoList As CBySizeCounterInfoList
        Private myModeCounterInfoList As CModeCounterInfoList

        ''' <summary>
        '''  BySizeCounterInfoList
        ''' </summary>
        Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        '''  ModeCounterInfoList
        ''' </summary>
        Public Property ModeCounterInfoList() As CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property
#Region "Sub"
        ''' <summary>
        ''' Creating the lists here keeps both properties set after construction. Copy and Equals
        ''' call into the lists without checks, so neither property should be set to Nothing.
        ''' </summary>
        Public Sub New()
            myBySizeCounterInfoList = New CBySizeCounterInfoList
            myModeCounterInfoList = New CModeCounterInfoList
        End Sub
        Public Function Copy() As CDetailCounterInfo
            ' Prepare object to copy
            Dim objInfo As New CDetailCounterInfo
            ' The empty lists made by objInfo's constructor are replaced here by copies, so the
            ' result shares no list with this instance.
            With objInfo
                '   copy all properties
                .BySizeCounterInfoList = BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = ModeCounterInfoList.Copy()
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' Check if during copy any change occurred
            With objInfo
                ' objInfo must not be Nothing. The size lists are compared first, and a mismatch
                ' there returns False without looking at the mode lists.
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then Return False
                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
