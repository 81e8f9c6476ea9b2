Namespace Utility
    ''' <summary>
    ''' The columns of the device information page's option and firmware lists: each row is one
    ''' item's name and its value.
    ''' </summary>
    Public Class CDeviceSystemInfo
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            objListColumnCollection.Add(New CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_ItemName", "", ""), 160, HorizontalAlignment.Left, True))
            objListColumnCollection.Add(New CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_Value", "", ""), -2, HorizontalAlignment.Left, True))
            Return objListColumnCollection
        End Function
    End Class

    ''' <summary>The columns of the finger-vein list, the same name and value pair.</summary>
    Public Class CFingerVein
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Return CDeviceSystemInfo.CreateListColumns()
        End Function
    End Class
End Namespace

''' <summary>The search key a user has when none is set ("NoSetting", as the search key list holds it).</summary>
Public Class CtrlCodeReaderConst
    Public Const NO_SETTING As String = "NoSetting"
End Class
