' Validates a device's raw port settings against a definition object and reports whether they
' pass. Valids clears the shared Validater.ErrorLists and checks the size of the port list with
' chkDefineItem. Only when the size passes does it check each port entry and its print settings
' against the single PortInfo definition. Each failed check calls setErrorItem with a
' Fixed.ROW_PORT key, and the function returns True only when ErrorLists is empty at the end.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check.CommonCheck
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant


Namespace Define.Valid.DeviceInfoDetail

    ''' <summary>
    '''ネットワーク　情報　Check
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RawPort
        Inherits CommonCheck


        ''' <summary>
        '''ネットワーク　情報 Check メインロジック
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象データ</param>
        ''' <param name="objDefObject">定数格納</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Network.CRawPort, ByVal objDefObject As Objects.DeviceInfoDetail.CRawPort) As Boolean
            ' ii indexes the port list and is copied into Validater.ErrorArrayPoint whenever one
            ' of that element's checks fails.
            Dim ii As Integer

            ' ErrorLists is shared, so clearing it first drops entries left by any earlier check
            ' and lets the final Count test see only what this call recorded.
            Validater.ErrorLists.Clear()

            With objCheckObject
                ' A missing list is checked as if its count were "0". A definition that rejects
                ' zero entries therefore flags PortInfoList_ArraySize here, and no element is
                ' read.
                If .PortSettingList Is Nothing Then
                    If Not (chkDefineItem("0", objDefObject.PortInfoList.ArraySize)) Then
                        setErrorItem(Fixed.ROW_PORT.PortInfoList_ArraySize)
                    End If
                Else
                    ' The count is passed as text to match the "0" form used above, so with 3
                    ' ports the value checked is "3". If the size fails, no element is checked and
                    ' this call records only the size error.
                    If Not (chkDefineItem(.PortSettingList.Count.ToString(), objDefObject.PortInfoList.ArraySize)) Then
                        setErrorItem(Fixed.ROW_PORT.PortInfoList_ArraySize)
                    Else
                        ' The loop runs once per element, and an empty list gives no iterations.
                        ' Every element is checked against the same PortInfo definition, not one
                        ' definition per index.
                        For ii = 0 To .PortSettingList.Count - 1
                            With .PortSettingList(ii)

                                ' The checks are independent, so a failing field does not stop the
                                ' later ones and one element can record several errors.
                                ' ErrorArrayPoint is set to ii just before each setErrorItem,
                                ' while the size errors above leave it unchanged.
                                If Not (chkDefineItem(.Index, objDefObject.PortInfoList.PortInfo.Index)) Then
                                    Validater.ErrorArrayPoint = ii
                                    setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_Index)
                                End If
                                If Not (chkDefineItem(.Enable, objDefObject.PortInfoList.PortInfo.Enable)) Then
                                    Validater.ErrorArrayPoint = ii
                                    setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_Enable)
                                End If
                                If Not (chkDefineItem(.PortNo, objDefObject.PortInfoList.PortInfo.PortNo)) Then
                                    Validater.ErrorArrayPoint = ii
                                    setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_PortNo)
                                End If
                                ' The nested print settings reuse ii for ErrorArrayPoint, so their
                                ' errors point at the enclosing port entry.
                                With .PrintSetting
                                    If Not (chkDefineItem(.Enable, objDefObject.PortInfoList.PortInfo.PrintSetting.Enable)) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_PrintSetting_Enable)
                                    End If
                                    If Not (chkDefineItem(.PrintNumber, objDefObject.PortInfoList.PortInfo.PrintSetting.PrintNumber)) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_PrintSetting_PrintNumber)
                                    End If
                                    If Not (chkDefineItem(.Duplex, objDefObject.PortInfoList.PortInfo.PrintSetting.Duplex)) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_PrintSetting_Duplex)
                                    End If
                                    If Not (chkDefineItem(.Staple, objDefObject.PortInfoList.PortInfo.PrintSetting.Staple)) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_PrintSetting_Staple)
                                    End If
                                    If Not (chkDefineItem(.Punch, objDefObject.PortInfoList.PortInfo.PrintSetting.Punch)) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_PrintSetting_Punch)
                                    End If
                                    If Not (chkDefineItem(.Binding, objDefObject.PortInfoList.PortInfo.PrintSetting.Binding)) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Fixed.ROW_PORT.PortInfoList_PortInfo_PrintSetting_Binding)
                                    End If
                                End With
                            End With
                        Next
                    End If
                End If
            End With

            ' A single entry from any check above, in the size branch or in the loop, makes the
            ' whole port setting fail.
            If (Validater.ErrorLists.Count > 0) Then
                Return False
            End If
            Return True
        End Function
    End Class

End Namespace
