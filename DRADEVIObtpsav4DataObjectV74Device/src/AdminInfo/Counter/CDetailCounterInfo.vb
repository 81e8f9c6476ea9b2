' Groups two counter lists, one by size and one by mode, into one serializable object whose Copy
' and Equals hand off to the lists' own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
        ' Member Variables
        Private myBySizeCounterInfoList As CBySizeCounterInfoList
        Private myModeCounterInfoList As CModeCounterInfoList

        ' Properties
        Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As CBySizeCounterInfoList)
                myBySizeCounterInfoList = value
            End Set
        End Property

        Public Property ModeCounterInfoList() As CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As CModeCounterInfoList)
                myModeCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' Both lists start empty rather than Nothing, so Copy and Equals on a new instance have
        ''' objects to call into.
        ''' </summary>
        Public Sub New()
            myBySizeCounterInfoList = New CBySizeCounterInfoList()
            myModeCounterInfoList = New CModeCounterInfoList()
        End Sub

        ''' <summary>
        ''' Each list is replaced by the result of its own Copy. A property that was set to Nothing
        ''' makes this call throw.
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            Dim _obj As New CDetailCounterInfo

            With Me
                _obj.BySizeCounterInfoList = .BySizeCounterInfoList.Copy
                _obj.ModeCounterInfoList = .ModeCounterInfoList.Copy
            End With

            Return _obj
        End Function

        ''' <summary>
        ''' The argument must not be Nothing. The size list is compared first, and a mismatch there
        ''' returns False without looking at the mode list.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Return False
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
