Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.BoxOwner に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BoxOwner() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BoxOwner", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.BoxType に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BoxType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BoxType", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.BwEnabled に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BwEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BwEnabled", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.BwLimit に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BwLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BwLimit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.BwSendEnabled に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BwSendEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_BwSendEnabled", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.ColorEnabled に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_ColorEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_ColorEnabled", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.ColorLimit に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_ColorLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_ColorLimit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.ColorSendEnabled に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_ColorSendEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_ColorSendEnabled", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CommonItemName に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CommonItemName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CommonItemName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CommonItemValue に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CommonItemValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CommonItemValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CommunicationSetting に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CommunicationSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CommunicationSetting", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CopyEnabled に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CopyEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CopyEnabled", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.Counter_Total に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_Counter_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_Counter_Total", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CounterBigSize に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterBigSize() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterBigSize", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CounterColorGroup に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterColorGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterColorGroup", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CounterColorType に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterColorType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterColorType", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CounterCount に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterCount", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CounterTotal に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterTotal", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.CounterType に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_CounterType", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.DeviceStatusItem に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DeviceStatusItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DeviceStatusItem", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.DeviceStatusValue に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DeviceStatusValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DeviceStatusValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.DialName に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DialName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DialName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.DialNo に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DialNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DialNo", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.DomainName に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DomainName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_DomainName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.EMailAddr に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EMailAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EMailAddr", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.EnableAuthDevice に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EnableAuthDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EnableAuthDevice", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.EnablePrintColorJobLimit に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EnablePrintColorJobLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EnablePrintColorJobLimit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.EnableUSBtoBox に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EnableUSBtoBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EnableUSBtoBox", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.EnableWebBrowser に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EnableWebBrowser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_EnableWebBrowser", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FaxEnabled に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FaxEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FaxEnabled", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FaxNo に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FaxNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FaxNo", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Bw に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Bw() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Bw", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Color に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Color() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Color", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_BiColor に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_BiColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_BiColor", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_Bw に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Bw() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Bw", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_Color に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Color() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Color", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_Document に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Document() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Document", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_FaxSend に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_FaxSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_FaxSend", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_FullColor に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_FullColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_FullColor", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_LargeSize に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_LargeSize() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_LargeSize", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_Mono に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Mono() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Mono", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_Paper に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Paper() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Paper", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_Read に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Read() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Read", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_Total に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_Total", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_TotalSize に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TotalSize() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TotalSize", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_TypeCopy に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TypeCopy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TypeCopy", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_TypePrint に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TypePrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TypePrint", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_TypeScanFax に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TypeScanFax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TypeScanFax", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Tab_TypeTotal に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TypeTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Tab_TypeTotal", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Counter_Total に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Counter_Total", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Limit_Bw に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Limit_Bw() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Limit_Bw", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Limit_Color に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Limit_Color() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Limit_Color", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Limit_Total に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Limit_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Limit_Total", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.File_Name に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Name() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_File_Name", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FtpFolder に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpFolder() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpFolder", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FtpHostAddr に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpHostAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpHostAddr", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FtpPass に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpPass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpPass", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FtpPortNo に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpPortNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpPortNo", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FtpUser に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FtpUser", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FunctionLimit に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FunctionLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FunctionLimit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FunctionName に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FunctionName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FunctionName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.FunctionSetting に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FunctionSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_FunctionSetting", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.GroupName に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_GroupName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_GroupName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.GroupNo に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_GroupNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_GroupNo", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.HeaderFooterFootNumString に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_HeaderFooterFootNumString() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_HeaderFooterFootNumString", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.HeaderFooterHeadNumString に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_HeaderFooterHeadNumString() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_HeaderFooterHeadNumString", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.HeaderFooterID に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_HeaderFooterID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_HeaderFooterID", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.HeaderFooterNumString に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_HeaderFooterNumString() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_HeaderFooterNumString", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.IFaxAddr に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_IFaxAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_IFaxAddr", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.IPAddrFaxNo に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_IPAddrFaxNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_IPAddrFaxNo", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.IPAddrFaxPortNo に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_IPAddrFaxPortNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_IPAddrFaxPortNo", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.LastAccessDate に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_LastAccessDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_LastAccessDate", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.Limit に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_Limit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_Limit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.Limit_Total に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_Limit_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_Limit_Total", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.LimitOn に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_LimitOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_LimitOn", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.LinkTrack に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_LinkTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_LinkTrack", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.MailReceivePollingTime に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_MailReceivePollingTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_MailReceivePollingTime", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.MailText に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_MailText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_MailText", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.MailTitle に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_MailTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_MailTitle", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.MobilePrint に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_MobilePrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_MobilePrint", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.No に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.PageName に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_PageName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_PageName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.Prefix に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_Prefix() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_Prefix", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.PrintEnabled に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_PrintEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_PrintEnabled", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.PrinterSendEnabled に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_PrinterSendEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_PrinterSendEnabled", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.ProgramKeyName に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_ProgramKeyName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_ProgramKeyName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.RunDay に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_RunDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_RunDay", resourceCulture)
            End Get
        End Property

        ''' <summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.ListColumn.RunSetting に類似したローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_RunSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_ListColumn_RunSetting", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
