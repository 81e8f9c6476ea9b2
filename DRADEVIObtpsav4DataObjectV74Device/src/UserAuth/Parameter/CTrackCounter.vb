' Holds one track's identity and counter data: per-type counter lists for total, copy, print,
' scan/fax and other functions, a size-counter list and the rate totals. Copy duplicates every
' list through its own Copy, and Equals compares field by field through each member's Equals, so
' neither works if a member is Nothing. The XmlIgnore properties at the end read the total list by
' counter type and turn its text into a single figure, adding colour counts together or into
' black-and-white according to the colour management of a CUserAndTrack.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTrackCounter
        Private myTrackID As String
        Private myTrackType As String
        ''' <summary>
        ''' Per-type totals; TotalCounter, ColorCounter and BwCounter read only this list.
        ''' </summary>
        Private myTotalCounterList As CTypeCounterCollection
        Private myCopyCounterList As CTypeCounterCollection
        Private myPrintCounterList As CTypeCounterCollection
        Private myScanFaxCounterList As CTypeCounterCollection
        Private myTotalSizeCounterList As CSizeCounterCollection
        Private myTotalCounterData As CTotalCounterData
        Private myOtherTrackCounterList As CTypeCounterCollection

        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property

        Public Property TrackType() As String
            Get
                Return myTrackType
            End Get
            Set(ByVal value As String)
                myTrackType = value
            End Set
        End Property

        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myTotalCounterList = value
            End Set
        End Property

        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myCopyCounterList = value
            End Set
        End Property

        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myPrintCounterList = value
            End Set
        End Property

        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myScanFaxCounterList = value
            End Set
        End Property

        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                myTotalSizeCounterList = value
            End Set
        End Property

        ''' <summary>
        ''' Totals (N-in-1 and duplex rates), as in CAuthCounter.
        ''' </summary>
        Public Property TotalCounterData() As CTotalCounterData
            Get
                Return myTotalCounterData
            End Get
            Set(ByVal Value As CTotalCounterData)
                myTotalCounterData = Value
            End Set
        End Property

        ''' <summary>
        ''' Counters of the other functions, as CAuthCounter's OtherCounterList.
        ''' </summary>
        Public Property OtherTrackCounterList() As CTypeCounterCollection
            Get
                Return myOtherTrackCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                myOtherTrackCounterList = Value
            End Set
        End Property

        Public Sub New()
            myTrackID = ""
            ' New objects start as "Private" while SetDefault sets empty text, so a new object and
            ' one after SetDefault differ in Equals.
            myTrackType = "Private"
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
            myTotalCounterData = New CTotalCounterData
            myOtherTrackCounterList = New CTypeCounterCollection
        End Sub

        ''' <summary>
        ''' The lists are copied entry by entry, so the copy can be changed without touching this
        ''' instance. All six lists and the totals must not be Nothing.
        ''' </summary>
        Public Function Copy() As CTrackCounter
            ' Info starts with fresh lists from its constructor, which the With block then
            ' replaces with copies of this instance's lists.
            Dim Info As New CTrackCounter
            With Info
                .TrackID = TrackID
                .TrackType = TrackType
                .TotalCounterList = TotalCounterList.Copy()
                .CopyCounterList = CopyCounterList.Copy()
                .PrintCounterList = PrintCounterList.Copy()
                .ScanFaxCounterList = ScanFaxCounterList.Copy()
                .TotalSizeCounterList = TotalSizeCounterList.Copy()
                .TotalCounterData = TotalCounterData.Copy()
                .OtherTrackCounterList = OtherTrackCounterList.Copy()
            End With
            Return Info
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTrackCounter) As Boolean
            With objInfo
                ' Checks run in field order and stop at the first mismatch; TrackID and TrackType
                ' compare as exact case-sensitive text, and the lists and totals through their own
                ' Equals.
                If Not TrackID.Equals(.TrackID) Then Return False
                If Not TrackType.Equals(.TrackType) Then Return False
                If Not TotalCounterList.Equals(.TotalCounterList) Then Return False
                If Not CopyCounterList.Equals(.CopyCounterList) Then Return False
                If Not PrintCounterList.Equals(.PrintCounterList) Then Return False
                If Not ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False
                If Not TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False
                If Not TotalCounterData.Equals(.TotalCounterData) Then Return False
                If Not OtherTrackCounterList.Equals(.OtherTrackCounterList) Then Return False
                Return True
            End With
        End Function

        Public Sub SetDefault()
            ' Every list is replaced by a new instance rather than cleared, so a list reference
            ' taken earlier keeps its old entries and is no longer part of this object.
            myTrackID = ""
            myTrackType = ""
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
            myTotalCounterData = New CTotalCounterData
            myOtherTrackCounterList = New CTypeCounterCollection
        End Sub

        <XmlIgnore()> _
        Default Public ReadOnly Property TotalCounter(ByVal IsMonochrom As Boolean) As String
            Get
                ' The Boolean argument picks the source: True reads the Bw entry through a UInt16
                ' parse, False returns the Total entry's text unchanged.
                If IsMonochrom Then
                    Dim orgCnt As UInt16 = 0
                    Dim nowCnt As UInt16 = 0
                    Dim blConvResult As Boolean
                    ' If the text does not parse as a UInt16, nowCnt stays 0: "1234" gives "1234",
                    ' while "70000", "-1" or empty text give "0", so counts above 65535 do not
                    ' wrap but fall back to zero.
                    blConvResult = UInt16.TryParse(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Bw), orgCnt)
                    If blConvResult = True Then
                        nowCnt = orgCnt
                    End If
                    Return CType(nowCnt, String)
                Else
                    Return myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Total)
                End If
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' With ColorManage equal to ColorManage_Black only the full-colour count is
                ' returned; any other value sums full-colour, mono-colour and bi-colour, so "10",
                ' "3" and "2" give "15" here and "10" in black mode. CLng throws on non-numeric
                ' text, and the Long result is turned back into text for the String property.
                ' sColorManage must not be Nothing.
                If sColorManage.ColorManage.Equals(CUserAndTrack.ColorManage_Black) Then
                    'Color集計なし
                    Return CLng(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_FullColor))
                Else
                    'Color集計
                    Return CLng(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_FullColor)) _
                            + CLng(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_MonoColor)) _
                            + CLng(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_BiColor))
                End If
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' In black mode the mono-colour and bi-colour counts move into black-and-white, so
                ' Bw "100", MonoColor "3" and BiColor "2" give "105"; these are the same counts
                ' ColorCounter leaves out in that mode. Any other ColorManage returns the Bw text
                ' unchanged, with no parse.
                If sColorManage.ColorManage.Equals(CUserAndTrack.ColorManage_Black) Then
                    'Color集計無し時BWカウンタは全てカウントアップ
                    Return CLng(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Bw)) _
                           + CLng(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_MonoColor)) _
                           + CLng(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_BiColor))
                End If
                '-- ColorManage = Colorの場合 BWカウンターは変わらない。
                Return myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Bw)
            End Get
        End Property

    End Class
End Namespace
