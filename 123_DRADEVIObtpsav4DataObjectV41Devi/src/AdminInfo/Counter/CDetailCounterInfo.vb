' Bundles two detailed counter lists, one by paper size and one by mode, into an XML-serializable
' object. Both lists start as empty instances; Copy builds a new object from each list's own Copy,
' and Equals compares the size list first and then the mode list.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
#Region "CDetailCounterInfo Class"
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region "Field"
        Private myBySizeCounterInfoList As New Parameter.CBySizeCounterInfoList
        Private myModeCounterInfoList As New Parameter.CModeCounterInfoList
#End Region

#Region "Property"
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = value
            End Set
        End Property

        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = value
            End Set
        End Property
#End Region
#Region "Constructor"
#End Region
#Region "Method"
#Region "Copy"

        Public Function Copy() As CDetailCounterInfo
            Dim resCopy As New CDetailCounterInfo

            With resCopy

                ' Each list's Copy result replaces the empty list that the new instance created
                ' for itself.
                .BySizeCounterInfoList = BySizeCounterInfoList.Copy
                .ModeCounterInfoList = ModeCounterInfoList.Copy

            End With

            Return resCopy

        End Function
#End Region
#Region "Compare"
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' No Nothing check on the argument: Equals(Nothing) throws NullReferenceException at
            ' the first list access.
            With objInfo

                If Not BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then

                    Return False

                End If

                ' Reached only when the size lists are equal; the mode lists are then compared
                ' through their own Equals.
                If Not ModeCounterInfoList.Equals(.ModeCounterInfoList) Then
                    Return False

                End If
            End With
            Return True

        End Function



#End Region
#End Region
    End Class
#End Region
End Namespace
