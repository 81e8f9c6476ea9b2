Namespace MainControl
    ''' <summary>
    ''' The arguments of CListView.AllItemSelectChanged, which no present code raises.
    ''' </summary>
    Public Class CListViewAllItemSelectChangedEventArgs
        Inherits EventArgs
    End Class
End Namespace
