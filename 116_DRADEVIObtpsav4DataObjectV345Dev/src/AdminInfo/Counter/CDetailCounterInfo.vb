' Groups per-size counters and per-mode counters into one serializable node. Copy builds a new
' instance and replaces its empty lists with copies of each list, made element by element. Equals
' is true only when both lists match pairwise and in the same order.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
        Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList
        Private myModeCounterInfoList As Parameter.CModeCounterInfoList

        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' Starting with empty lists keeps Copy and Equals free of Nothing checks, as long as
        ''' callers never assign Nothing through the setters.
        ''' </summary>
        Public Sub New()
            myBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList
            myModeCounterInfoList = New Parameter.CModeCounterInfoList
        End Sub

        ''' <summary>
        ''' Each list copies its own elements, so edits to the copy's counters leave this instance
        ''' unchanged.
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            Dim cpy As New CDetailCounterInfo
            With cpy
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With

            Copy = cpy
        End Function
        ''' <summary>
        ''' Stops at the first list that differs. Both lists must match in length and order, and
        ''' objInfo must not be Nothing or the With access throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then Return False
                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
