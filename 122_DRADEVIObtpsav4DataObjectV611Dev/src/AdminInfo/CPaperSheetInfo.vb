' Groups three paper-sheet counter lists for one device, kept apart as full color, black and
' double color, so the group can be written to and read from XML, duplicated and compared as one
' value. Each list starts as a new instance and can be replaced through its property. Copy and
' Equals hand each list to that list's own Copy or Equals, always pairing full color with full
' color, black with black and double color with double color.
Imports System.Xml.Serialization
Namespace AdminInfo
    ''' <summary>
    ''' XmlType places the serialized type in the given XML namespace; XmlSerializer needs the
    ''' public parameterless constructor and the read-write properties to rebuild the object.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo")> _
        Public Class CPaperSheetInfo

        Private myFullColorCounterList As New Counter.CPaperSheetInfoList
        Private myBlackCounterList As New Counter.CPaperSheetInfoList
        Private myDoubleColorCounterList As New Counter.CPaperSheetInfoList

        Public Property FullColorCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myFullColorCounterList
            End Get
            Set(ByVal Value As Counter.CPaperSheetInfoList)
                myFullColorCounterList = Value
            End Set
        End Property

        Public Property BlackCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myBlackCounterList
            End Get
            Set(ByVal Value As Counter.CPaperSheetInfoList)
                myBlackCounterList = Value
            End Set
        End Property

        Public Property DoubleColorCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myDoubleColorCounterList
            End Get
            Set(ByVal Value As Counter.CPaperSheetInfoList)
                myDoubleColorCounterList = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CPaperSheetInfo
            Dim objInfo As New CPaperSheetInfo
            With objInfo
                ' All three lists must be non-Nothing here, because the setters accept Nothing and
                ' each list's Copy is called directly.
                .FullColorCounterInfoList = FullColorCounterInfoList.Copy
                .BlackCounterInfoList = BlackCounterInfoList.Copy
                .DoubleColorCounterInfoList = DoubleColorCounterInfoList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, as its members are read without a check; the first list
        ''' that differs ends the test with False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            With objInfo
                If Not FullColorCounterInfoList.Equals(.FullColorCounterInfoList) Then
                    Return False
                End If
                If Not BlackCounterInfoList.Equals(.BlackCounterInfoList) Then
                    Return False
                End If
                If Not DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
