' Builds the four-column layout of the IC-card server list and resets a list view to it by passing
' the work to the server-group helper's reset.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace Utility
    ''' <summary>
    ''' The list columns of the IC-card server groups' servers, in the order
    ''' MfpICCServerGroupServerInfo fills them: status, number, server type and address.
    ''' </summary>
    Public Class CAuthICCServerGroupServerInfo

        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                ' The number column is narrow (35) and right-aligned, so the numbers line up on
                ' their last digit.
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 35, HorizontalAlignment.Right, True))
                .Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_ServerType", "", ""), 120, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(3, CResource.GetResource("ListColumn_ServerName", "", ""), 150, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Shares CAuthICCServerGroupInfo's reset, so this list and the server-group list are
        ''' restored in the same way from the collection passed in.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            CAuthICCServerGroupInfo.ResetListColumns(objListColumnCollection, lstView)
        End Sub

    End Class
End Namespace
