' Gathers a device's counter data into one XML-serializable object under the
' DataObjectV521.Device.AdminInfo namespace: the total, copy, print and scan/fax counter lists, a
' detail counter record and an eco index. Each part starts as a new instance, so a fresh object is
' complete before any data is loaded. Copy builds a deep duplicate by calling every part's Copy.
' Equals compares the parts in a fixed order and returns False at the first part that differs.
Option Strict On
Option Explicit On

Namespace AdminInfo

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo")> Public Class CDeviceCounterInfo

#Region "Properties"

        ''' <summary>
        ''' Created up front, like every part here, because Copy and Equals call into each part
        ''' without checking for Nothing.
        ''' </summary>
        Private myTotalCounterInfoList As Counter.CTotalCounterInfoList = New Counter.CTotalCounterInfoList()
        Public Property [TotalCounterInfoList]() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property

        Private myCopyCounterInfoList As Counter.CCopyCounterInfoList = New Counter.CCopyCounterInfoList()
        Public Property [CopyCounterInfoList]() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        Private myPrintCounterInfoList As Counter.CPrintCounterInfoList = New Counter.CPrintCounterInfoList()
        Public Property [PrintCounterInfoList]() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList()
        Public Property [ScanFaxCounterInfoList]() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the one part that is a single record rather than a list; it is copied and
        ''' compared the same way as the lists.
        ''' </summary>
        Private myDetailCounterInfo As Counter.CDetailCounterInfo = New Counter.CDetailCounterInfo()
        Public Property [DetailCounterInfo]() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        Private myEcoIndex As Counter.CEcoIndex = New Counter.CEcoIndex()
        Public Property [EcoIndex]() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal Value As Counter.CEcoIndex)
                myEcoIndex = Value
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            ' The new instance starts with its own empty parts. Each is then replaced by a copy of
            ' the matching part here, so no part is shared.
            Dim retInfo As CDeviceCounterInfo = New CDeviceCounterInfo()

            With retInfo
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
                ' Copy is called without parentheses here, which Visual Basic allows for a
                ' parameterless function; it still runs the copy.
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy()
            End With

            Return retInfo
        End Function

        ''' <summary>
        ''' The argument must not be Nothing, since the first check reads its TotalCounterInfoList.
        ''' Each part decides its own equality through its Equals, so for the lists the result
        ''' depends on how they compare their elements.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean

            With objInfo
                If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
                    Return False
                End If

                If Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) Then
                    Return False
                End If

                If Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) Then
                    Return False
                End If

                If Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then
                    Return False
                End If

                If Not Me.DetailCounterInfo.Equals(.DetailCounterInfo) Then
                    Return False
                End If

                If Not Me.EcoIndex.Equals(.EcoIndex) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
