' Checks a network IPP settings object against its definition object field by field, recording
' each mismatch as an error key in the inherited error list. Valids clears ErrorLists first, so
' only this call's results remain. Each failing chkDefineItem call records its key through
' setErrorItem. For operation list entries, ErrorArrayPoint is set to the entry index before
' recording. Authentication subfields are checked only when authentication is enabled, and the
' result is True only when no error was recorded.
Namespace Define.Valid.DeviceInfoDetail
    Public Class Ipp
        Inherits Check.CommonCheck

        '-------------------------------------------------------
        ' モジュール名   : Valids
        ' 機能概要       : IPP情報の定義チェックを行う
        '-------------------------------------------------------
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV62.Device.AdminSetting.Network.CIpp, _
                                      ByVal objDefObject As Define.Objects.DeviceInfoDetail.CIpp) As Boolean
            ' Because the list is cleared at the start, callers must read any errors from a
            ' previous check before calling Valids again.
            Call ErrorLists.Clear()

            With objCheckObject
                If Not chkDefineItem(.Enable, objDefObject.Enable) Then Call setErrorItem(Constant.Fixed.IPP.Enable)
                If Not chkDefineItem(.PrinterName, objDefObject.PrinterName) Then Call setErrorItem(Constant.Fixed.IPP.PrinterName)
                If Not chkDefineItem(.Location, objDefObject.Location) Then Call setErrorItem(Constant.Fixed.IPP.Location)
                If Not chkDefineItem(.Info, objDefObject.Info) Then Call setErrorItem(Constant.Fixed.IPP.Info)
                If Not chkDefineItem(.AcceptingJob, objDefObject.AcceptingJob) Then Call setErrorItem(Constant.Fixed.IPP.AcceptingJob)
                With .IppAuthentication
                    If Not chkDefineItem(.Enable, objDefObject.IppAuthentication.Enable) Then Call setErrorItem(Constant.Fixed.IPP.IppAuthentication_Enable)
                    ' When IsEnable is false, none of the authentication type, user name, password
                    ' or realm values are checked, whatever they contain.
                    If .IsEnable Then
                        If Not chkDefineItem(.AuthenticationType, objDefObject.IppAuthentication.AuthenticationType) Then Call setErrorItem(Constant.Fixed.IPP.IppAuthentication_AuthenticationType)
                        ' The user name is checked only for the Basic and Digest types, and the
                        ' password is checked only when IsPasswordEnable is also true.
                        If .AuthenticationType = "Basic" OrElse _
                           .AuthenticationType = "Digest" Then
                            If Not chkDefineItem(.UserName, objDefObject.IppAuthentication.UserName) Then Call setErrorItem(Constant.Fixed.IPP.IppAuthentication_UserName)
                            If .IsPasswordEnable Then
                                If Not chkDefineItem(.Password, objDefObject.IppAuthentication.Password) Then Call setErrorItem(Constant.Fixed.IPP.IppAuthentication_Password)
                            End If
                        End If
                        ' The realm is checked for every authentication type, as long as
                        ' authentication is enabled.
                        If Not chkDefineItem(.Realm, objDefObject.IppAuthentication.Realm) Then Call setErrorItem(Constant.Fixed.IPP.IppAuthentication_Realm)
                    End If
                End With
                ' A missing list is treated as having no entries, so the defined array size is
                ' compared with "0".
                If .OperationList Is Nothing Then
                    If Not chkDefineItem("0", objDefObject.OperationList.ArraySize) Then Call setErrorItem(Constant.Fixed.IPP.OperationList_ArraySize)
                Else
                    ' The count is compared as a string. When it does not match, only the size
                    ' error is recorded and no entry is checked. Every entry is checked against
                    ' the same single Operation definition.
                    If Not chkDefineItem(.OperationList.Count.ToString(), objDefObject.OperationList.ArraySize) Then
                        Call setErrorItem(Constant.Fixed.IPP.OperationList_ArraySize)
                    Else
                        For nLoop As Integer = 0 To .OperationList.Count - 1
                            With .OperationList(nLoop)
                                If Not chkDefineItem(.Index, objDefObject.OperationList.Operation.Index) Then
                                    ' Setting the index before recording ties the error to its
                                    ' entry; for example, a mismatch in the third entry records
                                    ' position 2.
                                    ErrorArrayPoint = nLoop
                                    Call setErrorItem(Constant.Fixed.IPP.OperationList_Operation_Index)
                                End If
                                If Not chkDefineItem(.Type, objDefObject.OperationList.Operation.Type) Then
                                    ErrorArrayPoint = nLoop
                                    Call setErrorItem(Constant.Fixed.IPP.OperationList_Operation_Type)
                                End If
                                If Not chkDefineItem(.Enable, objDefObject.OperationList.Operation.Enable) Then
                                    ErrorArrayPoint = nLoop
                                    Call setErrorItem(Constant.Fixed.IPP.OperationList_Operation_Enable)
                                End If
                            End With
                        Next
                    End If
                End If
            End With

            'エラーが発生している場合
            If ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

    End Class
End Namespace
