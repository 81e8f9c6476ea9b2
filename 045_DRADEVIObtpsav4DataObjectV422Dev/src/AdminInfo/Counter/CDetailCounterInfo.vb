' Groups the detailed counters into two lists, one by size and one by mode, each of its own
' collection type. The constructor starts both lists empty. Copy fills a new object with each
' list's own Copy. Equals compares the by-size list first and then the mode list.
Namespace AdminInfo.Counter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter")> Public Class CDetailCounterInfo

#Region " Declare "
        Private myBySizeCounterInfoList As Counter.Parameter.CBySizeCounterInfoList
        Private myModeCounterInfoList As Counter.Parameter.CModeCounterInfoList
#End Region

#Region " Utilities "
        ''' <summary>
        ''' The setter keeps the given list reference, so a caller that later changes that list also
        ''' changes this object; use Copy for an independent object.
        ''' </summary>
        Public Property BySizeCounterInfoList() As Counter.Parameter.CBySizeCounterInfoList
            Get
                Return Me.myBySizeCounterInfoList
            End Get
            Set(ByVal Value As Counter.Parameter.CBySizeCounterInfoList)
                Me.myBySizeCounterInfoList = Value
            End Set
        End Property

        Public Property ModeCounterInfoList() As Counter.Parameter.CModeCounterInfoList
            Get
                Return Me.myModeCounterInfoList
            End Get
            Set(ByVal Value As Counter.Parameter.CModeCounterInfoList)
                Me.myModeCounterInfoList = Value
            End Set
        End Property
#End Region

#Region " Method "
        ''' <summary>
        ''' Both lists exist from construction, so Copy and Equals can call into them without a
        ''' Nothing check unless a caller sets one to Nothing.
        ''' </summary>
        Public Sub New()
            myBySizeCounterInfoList = New Counter.Parameter.CBySizeCounterInfoList()
            myModeCounterInfoList = New Counter.Parameter.CModeCounterInfoList()
        End Sub

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CDetailCounterInfo
            Dim objInfo As New CDetailCounterInfo()
            With objInfo
                ' What the new object holds depends on each list class's own Copy.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
            End With
            Return objInfo
        End Function

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                ' Each list's typed Equals is called in turn; objInfo must not be Nothing, and the
                ' first list that differs returns False.
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then Return False
                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
