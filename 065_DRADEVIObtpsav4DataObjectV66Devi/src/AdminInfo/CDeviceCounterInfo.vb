' Groups seven parts under one XML type in the namespace DataObjectV66.Device.AdminInfo:
' TotalCounterInfoList, PaperSheetInfo, CopyCounterInfoList, PrintCounterInfoList,
' ScanFaxCounterInfoList, DetailCounterInfo and EcoIndex. The constructor creates each part. Copy
' builds a new instance and replaces every part with that part's own Copy. Equals delegates to
' each part's Equals and returns False at the first part that differs. Both Copy and Equals visit
' PaperSheetInfo second, right after the total list, rather than in field order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

#Region "variables"

        ''' <summary>
        ''' Every part is created in the constructor and dereferenced with no null check by Copy and
        ''' by Equals on this instance. Setting a property to Nothing therefore makes those calls
        ''' throw NullReferenceException.
        ''' </summary>
        Private myTotalCounterInfoList As CTotalCounterInfoList
        Private myCopyCounterInfoList As CCopyCounterInfoList
        Private myPrintCounterInfoList As CPrintCounterInfoList
        Private myScanFaxCounterInfoList As CScanFaxCounterInfoList
        Private myDetailCounterInfo As CDetailCounterInfo
        Private myEcoIndex As CEcoIndex
        Private myPaperSheetInfo As CPaperSheetInfo

#End Region

#Region " Properties "

        Public Property TotalCounterInfoList() As CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(Value As CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property

        Public Property PaperSheetInfo() As CPaperSheetInfo
            Get
                Return myPaperSheetInfo
            End Get
            Set(Value As CPaperSheetInfo)
                myPaperSheetInfo = Value
            End Set
        End Property


        Public Property CopyCounterInfoList() As CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(Value As CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        Public Property PrintCounterInfoList() As CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(Value As CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(Value As CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        Public Property DetailCounterInfo() As CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(Value As CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        Public Property EcoIndex() As CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(Value As CEcoIndex)
                myEcoIndex = Value
            End Set
        End Property

#End Region

#Region "public function"

        ''' <summary>
        ''' Every part starts non-null. Copy then overwrites all seven on its new instance with
        ''' copied parts.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            myTotalCounterInfoList = New CTotalCounterInfoList()
            myPaperSheetInfo = New CPaperSheetInfo()
            myCopyCounterInfoList = New CCopyCounterInfoList()
            myPrintCounterInfoList = New CPrintCounterInfoList()
            myScanFaxCounterInfoList = New CScanFaxCounterInfoList()
            myDetailCounterInfo = New CDetailCounterInfo()
            myEcoIndex = New CEcoIndex()

        End Sub

        ''' <summary>
        ''' Adding a part means adding it here, in the constructor and in Equals. Otherwise copies
        ''' carry the constructor's fresh part instead of this instance's data, or comparisons
        ''' ignore it.
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            Dim objInfo As New CDeviceCounterInfo()
            With objInfo
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
                .PaperSheetInfo = Me.PaperSheetInfo.Copy()
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()

                .DetailCounterInfo = Me.DetailCounterInfo.Copy()
                .EcoIndex = Me.EcoIndex.Copy()

            End With
            Return (objInfo)

        End Function

        ''' <summary>
        ''' Overloads Object.Equals for arguments typed CDeviceCounterInfo. A Nothing objInfo throws
        ''' at the first property read instead of returning False. Each check calls this instance's
        ''' part with the other's part as argument.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo _
                                         ) As Boolean

            With objInfo
                If (Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False) Then
                    Return False
                End If

                If (Me.PaperSheetInfo.Equals(.PaperSheetInfo) = False) Then
                    Return False
                End If

                If (Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False) Then
                    Return False
                End If

                If (Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False) Then
                    Return False
                End If

                If (Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False) Then
                    Return False
                End If

                If (Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False) Then
                    Return False
                End If

                If (Me.EcoIndex.Equals(.EcoIndex) = False) Then
                    Return False
                End If

            End With

            Return True
        End Function


#End Region

    End Class
End Namespace
