' Groups three paper-sheet counter lists, full color, black and double color, each a
' Counter.CPaperSheetInfoList. It gives them a deep Copy and a field-by-field Equals. Both methods
' hand the work to each list's own Copy and Equals, which copy and compare the items in order.
Imports System.Xml.Serialization

Namespace AdminInfo
#Region " CPaperSheetInfo "
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo")> _
    Public Class CPaperSheetInfo

#Region " Field "
        ''' <summary>
        ''' Each list starts empty rather than Nothing so that Copy and Equals can call into it on a
        ''' fresh instance; a setter given Nothing makes both calls throw on that list.
        ''' </summary>
        Private myFullColorCounterList As Counter.CPaperSheetInfoList = New Counter.CPaperSheetInfoList()
        Private myBlackCounterList As Counter.CPaperSheetInfoList = New Counter.CPaperSheetInfoList()
        Private myDoubleColorCounterList As Counter.CPaperSheetInfoList = New Counter.CPaperSheetInfoList()
#End Region

#Region " Prop "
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

#End Region

#Region " Method "
        Public Function Copy() As CPaperSheetInfo
            Dim objResult As CPaperSheetInfo = New CPaperSheetInfo()

            ' Each list is rebuilt through CPaperSheetInfoList.Copy, which copies every item, so
            ' the result shares no list or item with this instance.
            objResult.FullColorCounterInfoList = Me.FullColorCounterInfoList.Copy()
            objResult.BlackCounterInfoList = Me.BlackCounterInfoList.Copy()
            objResult.DoubleColorCounterInfoList = Me.DoubleColorCounterInfoList.Copy()

            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            With objInfo
                ' The typed argument selects CPaperSheetInfoList.Equals(CPaperSheetInfoList). That
                ' returns False when the other list is Nothing or differs in count or in any item
                ' at the same index. objInfo itself must not be Nothing.
                If Me.FullColorCounterInfoList.Equals(.FullColorCounterInfoList) = False Then
                    Return False
                End If
                If Me.BlackCounterInfoList.Equals(.BlackCounterInfoList) = False Then
                    Return False
                End If
                If Me.DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
#End Region

End Namespace
