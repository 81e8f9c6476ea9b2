' Declares the state an abbr editor works on. It holds an edited and an original CAbbrCollection,
' append and sync modes, market area and device API flags, help and device context, and a
' validator.
Namespace Wizard.abbr.editor

    Public Interface IAbbrEdit

        Property IsAppendMode() As Boolean

        Property IsSync() As Boolean

        Property EditAbbrList() As v3.DataObjectV30B.Device.Address.CAbbrCollection

        Property OriginalAbbrList() As v3.DataObjectV30B.Device.Address.CAbbrCollection

        Property IsMarketAreaJapan As Boolean

        Property HelpNamespace() As String

        Property DeviceManagementInfoCollection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection

        Property IsOpenAPIV5() As Boolean
        Property IsOpenAPIV4andCitrine() As Boolean
        Property IsOpenAPIV3() As Boolean

        Property IsPKIDevice() As Boolean

        ''' <summary>
        ''' Only a setter is declared, so the interface gives no way to read the validator back.
        ''' </summary>
        Sub SetValidateObject(ByVal oValidator As DataCheck.CValidator)

    End Interface
End Namespace
