Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
    ''' <summary>
    ''' <para>Description       : Detail counter information</para>
    ''' <para>Created on        : 05/07/2010</para>
    ''' <para>Modification Hist: N/A</para>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
        ''' <summary>
        ''' Both lists start empty rather than Nothing so Copy and Equals can call into them at
        ''' once. Assigning Nothing to either makes those throw.
        ''' </summary>
        Private myBySizeCounterInfoList As New CBySizeCounterInfoList()
        ''' <summary>
        ''' By size counter info list
        ''' </summary>
        Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As CBySizeCounterInfoList)
                myBySizeCounterInfoList = value
            End Set
        End Property

        Private myModeCounterInfoList As New CModeCounterInfoList()

        ''' <summary>
        ''' Mode counter info list
        ''' </summary>
        Public Property ModeCounterInfoList() As CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As CModeCounterInfoList)
                myModeCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' Create new instance
        ''' </summary>
        ''' <remarks>N/A</remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy info to new instance
        ''' </summary>
        ''' <returns>CDetailCounterInfo</returns>
        ''' <remarks>N/A</remarks>
        Public Function Copy() As CDetailCounterInfo
            ' Each list goes through its own Copy rather than being assigned by reference, so the
            ' result does not hold these list instances.
            Dim retObj As New CDetailCounterInfo()
            With retObj

                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Equals CDetailCounterInfo
        ''' </summary>
        ''' <param name="objInfo">Object info</param>
        ''' <returns>True if equals</returns>
        ''' <remarks>N/A</remarks>
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' objInfo must not be Nothing. The by-size list is compared before the mode list, and
            ' the first difference returns False.
            With objInfo

                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then Return False
                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
