' Wraps two functions of the native MltDiscover.dll: one searches for devices using an SNMP
' community name, the other reads one MIB value from a device. GetMultiDiscover calls the native
' search, splits its three semicolon-separated outputs into parallel lists and builds one
' CDiscoverInfo per position in a fresh collection. GetMibValue passes its arguments to the native
' reader with a fixed wait value. Both return the native Integer code unchanged; GetMultiDiscover
' treats only zero as success.
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.Discover.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.Discover.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice.Info

Namespace FindDeviceWithSNMP.Parameter.Discover
#Region " Using "
#End Region

    Public Class CDiscover
        '----------------------------------------------------------------------
        ' MultiDiscover検索結果収容関数
        '
        ' 返値      : HRESULT
        ' 第一引数  : IPアドレス(入力用パラメータ)
        ' 第二引数  : IPアドレス(出力用パラメータ)
        ' 第三引数  : ObjectID
        ' 第四引数  : Mac Address
        '
        '----------------------------------------------------------------------
        Private Declare Function GetMltDiscover Lib "MltDiscover.dll" _
            (<MarshalAs(UnmanagedType.LPStr)> ByVal strCommunity As String, <MarshalAs(UnmanagedType.LPStr)> ByVal strIPAddress As String, ByVal lWaittime1 As Integer, ByVal lWaittime2 As Integer, ByVal lTryCnt As Integer, _
            <MarshalAs(UnmanagedType.LPStr)> ByRef strOutIpAddress As String, <MarshalAs(UnmanagedType.LPStr)> ByRef strOutObjID As String, <MarshalAs(UnmanagedType.LPStr)> ByRef strOutMacAddress As String) As Integer
        '----------------------------------------------------------------------
        ' 機器情報取得関数
        '
        ' 返値      : HRESULT
        ' 第一引数  : IPアドレス(入力用パラメータ)
        ' 第二引数  : 識別子(入力用パラメータ)
        ' 第三引数  : 値(出力用パラメータ)
        ' 第四引数  : SP-SNMPインスタンス
        '
        '----------------------------------------------------------------------
        Private Declare Function GetMibValue Lib "MltDiscover.dll" Alias "GetMibValue" _
                                                (<MarshalAs(UnmanagedType.LPStr)> ByVal strCommunity As String, <MarshalAs(UnmanagedType.LPStr)> ByVal strIPAddress As String, _
                                                 <MarshalAs(UnmanagedType.LPStr)> ByVal strIdentifier As String, ByVal lWaittime As Integer, _
                                                 <MarshalAs(UnmanagedType.LPStr)> ByRef strMibValue As String) As Integer

        '----------------------------------------------------------------------
        ' 関数名 : discoverMltFindDevice
        ' 機能   : マルチスレッドで指定されたコミュニティ名とIPアドレスを利用して機器を検索する.
        ' 返り値 : Long では戻り値なし
        ' 引数   :
        '　　       Byval 　IPAddress   As String
        '　　       Byval 　Community   As String   = ""
        '　　       ByRef 　DeviceInfo  As Variant　= Nothing
        ' 機能説明  : 　　IPAddress（必須）に指定されたコミュニティを使用し「コミュニティ情報
        '　　　　　　　　 取得」により該当する機器情報（DeviceInfo）を取得する。
        '
        '----------------------------------------------------------------------
        Public Shared Function GetMultiDiscover(ByVal strCommunityName As String, ByVal strInIPAddress As String, ByRef objDiscoverCollection As CDiscoverCollection) As Integer

            ' These three receive the native results as ANSI strings through ByRef marshalling.
            ' They are parallel, each holding values separated by semicolons.
            Dim strOutIPAddress As String = ""
            Dim strOutObjectID As String = ""
            Dim strOutMacAddress As String = ""
            ' Wait and retry values are fixed here rather than taken from the caller, and are
            ' passed to the native search as they are.
            Dim lwaittime1 As Integer = 50000
            Dim lwaittime2 As Integer = 50000
            Dim ltryCnt As Integer = 1
            Dim rtn As Integer
            Dim i As Integer


            Dim strIpAddressList() As String
            Dim strObjectIDList() As String
            Dim strMacAddressList() As String
            Dim objDiscoverInfo As CDiscoverInfo

            ' The collection is created before the native call, so a caller gets an empty
            ' collection rather than Nothing when the search returns a non-zero code.
            objDiscoverCollection = New CDiscoverCollection
            rtn = GetMltDiscover(strCommunityName, strInIPAddress, lwaittime1, lwaittime2, ltryCnt, _
                                                        strOutIPAddress, strOutObjectID, strOutMacAddress)
            If rtn = 0 Then
                ' For "A;B" each list gets two entries and two items are built. An empty output
                ' still splits into one empty element, so a zero result with no text yields a
                ' single CDiscoverInfo with empty fields.
                strIpAddressList = strOutIPAddress.Split(";"c)
                strObjectIDList = strOutObjectID.Split(";"c)
                strMacAddressList = strOutMacAddress.Split(";"c)

                ' The loop is bounded by the ObjectID list alone, so the IP and MAC outputs must
                ' split into at least as many parts for index i to exist in all three.
                For i = 0 To strObjectIDList.GetUpperBound(0)
                    objDiscoverInfo = New CDiscoverInfo

                    With objDiscoverInfo
                        .IPAddress = strIpAddressList(i)
                        .ObjectID = strObjectIDList(i)
                        .MacAddress = strMacAddressList(i)
                        ' The names stay empty and Unity is set to TypeUnity; nothing here derives
                        ' them from the ObjectID.
                        .ProductDeviceName = ""
                        .DeviceNameResource = ""
                        .Unity = SendDeviceInfo.EUnity.TypeUnity
                    End With

                    objDiscoverCollection.Add(objDiscoverInfo)
                Next i

            End If

            ' Returns the native code whether or not it is zero; a non-zero code leaves the
            ' collection empty.
            GetMultiDiscover = rtn

        End Function

        '----------------------------------------------------------------------
        ' 関数名 : discoverGetMibValue
        ' 機能   : 指定デバイスのMIB情報を取得する
        ' 返り値 : Boolean
        '           True : 取得成功
        ' 引数   :
        '           ByVal　strCommunityName As String
        '           ByVal　strIPAddress     As String
        '           ByVal　strURI           As String
        '           ByRef  strValue         As String
        '
        '------------------------------------------------------------------------------------------
        Public Shared Function GetMibValue(ByVal strCommunityName As String, ByVal strIPAddress As String, ByVal strURI As String, ByRef strValue As String) As Integer

            ' The call resolves to the five-argument private Declare of the same name, told apart
            ' from this method by the extra Integer wait argument. The value comes back through
            ' strValue, and the return is the native Integer code.
            Dim iWaitTime As Integer = 50000

            Return GetMibValue(strCommunityName, strIPAddress, strURI, iWaitTime, strValue)

        End Function

    End Class

End Namespace
