' Bundles two detail counter lists, one keyed by paper size and one by mode, into a single
' XML-serializable object. Copy and Equals pass each list to that list's own Copy and Equals, so
' depth and ordering rules come from the list classes.
Imports System.Xml.Serialization
Namespace Counter

    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

        ''' <summary>
        ''' Both lists start empty rather than Nothing, which Copy and Equals rely on, since they
        ''' call into the lists without a check.
        ''' </summary>
        Private myBySizeCounterInfoList As New Parameter.CBySizeCounterInfoList
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = value
            End Set
        End Property


        Private myModeCounterInfoList As New Parameter.CModeCounterInfoList
        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = value
            End Set
        End Property

        Public Function Copy() As CDetailCounterInfo
            Dim wObj As New CDetailCounterInfo
            With wObj
                .BySizeCounterInfoList = BySizeCounterInfoList.Copy
                .ModeCounterInfoList = ModeCounterInfoList.Copy
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. When the by-size lists differ, the mode lists are never
        ''' compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                If BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then
                    Return False
                End If
                If ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
