Option Strict Off
Option Explicit On
Imports System
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth

Namespace Utility

Partial Public Class CMessageUtility

#Region " Get User Counter "
    ''' <summary>
    ''' Chuyển đổi UserCounter sang dạng xml
    ''' </summary>
    Public Shared Function GetUserCounter(ByVal userCnt As CUserInfo) As String
        ' Returns an XML fragment with a single AuthCounter root and no declaration, so callers
        ' can embed it in a larger message. userCnt, its AuthUserSetting and AuthCounter, and all
        ' four lists must be non-Nothing, or a NullReferenceException is thrown before anything is
        ' returned.
        Dim strMessage As String = ""

        strMessage = "<AuthCounter>"
        ' AuthNo, CounterType and Count are concatenated as-is with no XML escaping, so their text
        ' appears in the output unchanged.
        strMessage &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"

        Dim i As Int32
        strMessage &= "<UserType>User</UserType>" ' user type is string "User"

        strMessage &= "<TotalCounterList>"
        ' ArraySize is taken from the same Count the loop uses, so it always equals the number of
        ' Counter elements that follow. An empty list gives ArraySize 0 and no Counter elements,
        ' because 0 To -1 runs no iterations.
        strMessage &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1 ' vong lap de lay thong tin 
            With userCnt.AuthCounter.TotalCounterList(i)
                strMessage &= "<Counter>"
                strMessage &= "<Type>" & .CounterType & "</Type>" ' loai giay in Totalcounter(Print, copy, fax, scan, Printtotal, copytotal, faxtotal, scantotal)
                strMessage &= "<Count>" & .Count & "</Count>" ' gia tri so trang dc in cua 1 loai
                strMessage &= "</Counter>"
            End With
        Next
        strMessage &= "</TotalCounterList>"

        ' Each list repeats the Total pattern. The section order Total, Copy, Print, ScanFax is
        ' the same in GetTrackCounter, so the two fragments differ only in their root, ID and type
        ' elements.
        strMessage &= "<CopyCounterList>"
        strMessage &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
            With userCnt.AuthCounter.CopyCounterList(i)
                strMessage &= "<Counter>"
                strMessage &= "<Type>" & .CounterType & "</Type>"
                strMessage &= "<Count>" & .Count & "</Count>"
                strMessage &= "</Counter>"
            End With
        Next
        strMessage &= "</CopyCounterList>"

        strMessage &= "<PrintCounterList>"
        strMessage &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
            With userCnt.AuthCounter.PrintCounterList(i)
                strMessage &= "<Counter>"
                strMessage &= "<Type>" & .CounterType & "</Type>"
                strMessage &= "<Count>" & .Count & "</Count>"
                strMessage &= "</Counter>"
            End With
        Next
        strMessage &= "</PrintCounterList>"

        strMessage &= "<ScanFaxCounterList>"
        strMessage &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
            With userCnt.AuthCounter.ScanFaxCounterList(i)
                strMessage &= "<Counter>"
                strMessage &= "<Type>" & .CounterType & "</Type>"
                strMessage &= "<Count>" & .Count & "</Count>"
                strMessage &= "</Counter>"
            End With
        Next
        strMessage &= "</ScanFaxCounterList>"

        strMessage &= "</AuthCounter>"

        Return strMessage
    End Function
#End Region

#Region " Get Track Counter "
    ''' <summary>
    ''' Chuyển đổi TrackCounter sang dạng xml
    ''' </summary>
    Public Shared Function GetTrackCounter(ByVal trackCnt As CTrackInfo) As String
        ' Same shape as GetUserCounter but rooted at TrackCounter. trackCnt, its TrackSetting and
        ' TrackCounter, and all four lists must be non-Nothing.
        Dim strMessage As String = ""

        strMessage = "<TrackCounter>"
        strMessage &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>" ' trackid 
        ' TrackType is always the literal Private; nothing in trackCnt changes it.
        strMessage &= "<TrackType>Private</TrackType>"
        Dim i As Int32
        strMessage &= "<TotalCounterList>"
        ' As with users, ArraySize equals the number of Counter elements that follow, and is 0 for
        ' an empty list.
        strMessage &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1 ' ham lap de lay tat ca -1 là để lấy đc hết các thành phần trong thuộc tính của track
            With trackCnt.TrackCounter.TotalCounterList(i) ' gán thuộc tính from track vào object tên là totalCounterList()
                strMessage &= "<Counter>" 'nội dung như dưới
                strMessage &= "<Type>" & .CounterType & "</Type>" 'loai giay in Total counter ((Print, copy, fax, scan, Printtotal, copytotal, faxtotal, scantotal))
                strMessage &= "<Count>" & .Count & "</Count>" 'so trang cua tung loai giay in
                strMessage &= "</Counter>"
            End With 'su dung nay thi cai With phia tren ko can phai tu tu loai object
        Next ' ket thuc lap
        strMessage &= "</TotalCounterList>"

        strMessage &= "<CopyCounterList>"
        strMessage &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
            With trackCnt.TrackCounter.CopyCounterList(i)
                strMessage &= "<Counter>"
                strMessage &= "<Type>" & .CounterType & "</Type>"
                strMessage &= "<Count>" & .Count & "</Count>"
                strMessage &= "</Counter>"
            End With
        Next
        strMessage &= "</CopyCounterList>"

        strMessage &= "<PrintCounterList>"
        strMessage &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
            With trackCnt.TrackCounter.PrintCounterList(i)
                strMessage &= "<Counter>"
                strMessage &= "<Type>" & .CounterType & "</Type>"
                strMessage &= "<Count>" & .Count & "</Count>"
                strMessage &= "</Counter>"
            End With
        Next
        strMessage &= "</PrintCounterList>"

        strMessage &= "<ScanFaxCounterList>"
        strMessage &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
            With trackCnt.TrackCounter.ScanFaxCounterList(i)
                strMessage &= "<Counter>"
                strMessage &= "<Type>" & .CounterType & "</Type>"
                strMessage &= "<Count>" & .Count & "</Count>"
                strMessage &= "</Counter>"
            End With
        Next
        strMessage &= "</ScanFaxCounterList>"

        strMessage &= "</TrackCounter>"

        Return strMessage
    End Function
#End Region

End Class

End Namespace
