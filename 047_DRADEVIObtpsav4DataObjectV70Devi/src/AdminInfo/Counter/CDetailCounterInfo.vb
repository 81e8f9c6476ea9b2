' Pairs two counter lists, one by size and one by mode, with a deep Copy and an Equals that both
' defer to the lists' own Copy and Equals. A new instance starts with two empty lists, so both
' methods can run before any data is set.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
#Region " CDetailCounterInfo "
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region " Field "
        Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList()
        Private myModeCounterInfoList As Parameter.CModeCounterInfoList = New Parameter.CModeCounterInfoList()
#End Region

#Region " Prop "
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
#End Region

#Region " Method "
        Public Function Copy() As CDetailCounterInfo
            Dim objResult As CDetailCounterInfo = New CDetailCounterInfo()

            ' Each list is replaced by its own Copy, so the result does not share list objects
            ' with this instance.
            objResult.BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
            objResult.ModeCounterInfoList = Me.ModeCounterInfoList.Copy()

            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' objInfo must not be Nothing. The size list is compared before the mode list, and a
            ' mismatch there returns False at once.
            With objInfo
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then
                    Return False
                End If
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
#End Region

End Namespace
