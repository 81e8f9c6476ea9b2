' Supplies the combo-box item lists for the operation lock and prohibition settings screen, plus
' pass-throughs to a COperationLevel's edit and error flags. Most lists are the same two-item pair
' keyed by CStr(False) and CStr(True), so the stored key is the Boolean's string form: "False"
' maps to the Permission text and "True" to Prohibition. The from-address list instead uses three
' named keys. Every call builds a new ArrayList, so a caller can change one returned list without
' affecting the others.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility

    Public Class CAuthProhibitionSetting
        ''' <summary>
        ''' Permission is added first with key "False" and Prohibition second with key "True", so a
        ''' lock value of True matches the Prohibition entry.
        ''' </summary>
        Public Shared Function GetPriorityJobChangeLockItemList() As ArrayList

            Dim items As New ArrayList()
            With items

                .Add(New CComboBoxListItem(CStr(False), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem(CStr(True), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Prohibition")))

            End With

            Return items

        End Function

        ''' <summary>
        ''' Same False/True pair as the priority job change lock list; each lock setting has its own
        ''' method even though the contents match.
        ''' </summary>
        Public Shared Function GetDeleteJobLockItemList() As ArrayList

            Dim items As New ArrayList()
            With items

                .Add(New CComboBoxListItem(CStr(False), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem(CStr(True), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Prohibition")))

            End With

            Return items

        End Function

        Public Shared Function GetAddressLockItemList() As ArrayList

            Dim items As New ArrayList()
            With items

                .Add(New CComboBoxListItem(CStr(False), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem(CStr(True), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Prohibition")))

            End With

            Return items

        End Function

        Public Shared Function GetMagnificationLockItemList() As ArrayList

            Dim items As New ArrayList()
            With items

                .Add(New CComboBoxListItem(CStr(False), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem(CStr(True), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Prohibition")))

            End With

            Return items

        End Function

        ''' <summary>
        ''' Unlike the Boolean lists, the keys here are named values. "Allow" shows the Enabled
        ''' text, while the two prohibition entries choose between a fixed admin address and a
        ''' priority user address.
        ''' </summary>
        Public Shared Function GetFromAddressLockItemList() As ArrayList

            Dim items As New ArrayList()
            With items

                .Add(New CComboBoxListItem("Allow", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Enabled")))
                .Add(New CComboBoxListItem("FixedAdminAddr", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Prohibition_AdminAddress")))
                .Add(New CComboBoxListItem("PriorityUserAddr", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Prohibition_UserAddress")))

            End With

            Return items

        End Function

        Public Shared Function GetOverlayLockItemList() As ArrayList

            Dim items As New ArrayList()
            With items

                .Add(New CComboBoxListItem(CStr(False), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem(CStr(True), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Prohibition")))

            End With

            Return items

        End Function

        Public Shared Function GetAuthDataRegisterLockItemList() As ArrayList

            Dim items As New ArrayList()
            With items

                .Add(New CComboBoxListItem(CStr(False), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem(CStr(True), Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Prohibition")))

            End With

            Return items

        End Function

        ''' <summary>
        ''' Both results come straight from the COperationLevel instance; passing Nothing raises a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function IsEdited(objOperationLevel As COperationLevel) As Boolean
            Return objOperationLevel.IsEdited()
        End Function
        Public Shared Function IsError(objOperationLevel As COperationLevel) As Boolean
            Return objOperationLevel.IsError()
        End Function

    End Class

End Namespace
