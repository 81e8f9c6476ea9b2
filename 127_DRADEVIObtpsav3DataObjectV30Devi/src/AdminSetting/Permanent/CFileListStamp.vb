' Wraps a single registered file stamp list for the permanent administrator settings, and the
' constructor creates that list. Copy gives the new instance the list's own Copy, and Equals hands
' the comparison to the list's own Equals.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
Public Class CFileListStamp
    Private myRegistFileStampList As CRegistFileStampList

    Public Property RegistFileStampList() As CRegistFileStampList
        Get
            Return myRegistFileStampList
        End Get
        Set(ByVal Value As CRegistFileStampList)
            myRegistFileStampList = Value
        End Set
    End Property

    ' -------------------------------------------------------------------------
    ' <summary>
    ' ファイル一覧スタンプを生成する
    ' </summary>
    ' -------------------------------------------------------------------------
    Public Sub New()
        ' Copy and Equals call methods on this list directly. If RegistFileStampList is later set
        ' to Nothing, both raise NullReferenceException.
        Me.myRegistFileStampList = New CRegistFileStampList()
    End Sub
    ' -------------------------------------------------------------------------
    ' <summary>
    ' コピーを生成する
    ' </summary>
    ' <returns>コピーデータ</returns>
    ' -------------------------------------------------------------------------
    Public Function Copy() As CFileListStamp
        ' The constructor's empty list on the new instance is replaced below by the result of this
        ' list's Copy, so the copy holds whatever that method returns.
        Dim instance As New CFileListStamp

        With instance
            .RegistFileStampList = Me.RegistFileStampList.Copy
        End With

        Return instance
    End Function

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 指定されたデータと等しいのかを返す
    ' </summary>
    ' <param name="objInfo">比較対象</param>
    ' <returns>True：等しい、False：異なる</returns>
    ' -------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean

        ' With a single member, the result is exactly the list comparison. objInfo must not be
        ' Nothing, or reading its member raises NullReferenceException.
        With objInfo
            If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
