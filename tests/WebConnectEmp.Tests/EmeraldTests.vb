' Runs CEmerald requests against an HttpListener that plays the device, and feeds hand-built
' tab-separated auth text to Converter.CAuth.FileToDataObject. The HTTP test answers exactly two
' requests on a background thread: first a login judged by its form body, then a read that echoes
' the requested function.
Imports System.Net
Imports System.Net.Sockets
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Constant
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Data
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device
Imports DRADEVIO.bt.psa.v3.Plugin.EmPPh10Plugin.MainControl

''' <summary>
''' The requests CSuperSequence sends through CEmerald (login, read) against a small HTTP device,
''' and the read text taken into the data object by its converter.
''' </summary>
Public Class EmeraldTests

    <Fact>
    Public Sub Login_WrongPassword_IsAdminPasswordError_Read_ReturnsTheDevicesText()
        ' Port 0 takes a free port, which is released at once so HttpListener can bind the same
        ' address.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim address As String = "127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim device As New HttpListener()
        device.Prefixes.Add("http://" & address & "/webconnect/")
        device.Start()
        Dim answer As New Threading.Thread(
            Sub()
                ' Serves exactly two requests, matching the login and the read below; any further
                ' request would find nothing answering.
                For n As Integer = 1 To 2
                    Dim context As HttpListenerContext = device.GetContext()
                    Dim form As String = New StreamReader(context.Request.InputStream).ReadToEnd()
                    If context.Request.Url.AbsolutePath.EndsWith("/login") Then
                        ' Only a body holding the right password gets 200. The wrong one gets 401,
                        ' which the test expects CEmerald to report as AdminPasswordError.
                        context.Response.StatusCode = If(form.Contains("password=secret"), 200, 401)
                    Else
                        ' Echoes the function query value plus " data", so a read for AuthAdd
                        ' returns "AuthAdd data".
                        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(context.Request.QueryString("function") & " data")
                        context.Response.OutputStream.Write(data, 0, data.Length)
                    End If
                    context.Response.Close()
                Next
            End Sub)
        ' Runs in the background, so a GetContext that is still waiting never keeps the test
        ' process alive.
        answer.IsBackground = True
        answer.Start()
        Try
            Dim login As New CRequestLogin() With {.IPAddress = address, .Password = "wrong", .FunctionItem = EFunctionItem.AuthAdd}
            Assert.Equal(EStatus.AdminPasswordError, New CEmerald().Execute(login, 0).Status)
            Dim read As CResponse = New CEmerald().Execute(New CRequestRead() With {.IPAddress = address, .FunctionItem = EFunctionItem.AuthAdd}, 0)
            Assert.Equal(EStatus.NoError, read.Status)
            Assert.Equal("AuthAdd data", read.Data)
        Finally
            device.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AuthText_IsReadIntoTheDataObject_ShortRowIsRefused()
        ' Builds 31 tab-separated values, S1 to S31, with a trailing tab. The asserts expect
        ' column 10 in ServerType and column 31 in EnablePrintSend.
        Dim setting As String = String.Join(vbTab, Enumerable.Range(1, 31).Select(Function(i) "S" & i)) & vbTab
        ' Five leading fields, with the fourth read as Address and the fifth as TrackID, followed
        ' by 19 On flags.
        Dim user As String = "7" & vbTab & "Ann" & vbTab & "pw" & vbTab & "ann@example.com" & vbTab & "3" & vbTab & String.Join(vbTab, Enumerable.Repeat("On", 19)) & vbTab
        Dim group As String = "3" & vbTab & "Lab" & vbTab & "gpw" & vbTab & "info" & vbTab & String.Join(vbTab, Enumerable.Repeat("Off", 14)) & vbTab
        Dim text As String = "#Auth_Version" & vbCrLf & "1.0.0" & vbCrLf & "#Auth_Setting" & vbCrLf & setting & vbCrLf & _
            "#Auth_User" & vbCrLf & user & vbCrLf & "#Auth_Group" & vbCrLf & group & vbCrLf
        Dim auth As New CAuthentication()
        Dim version As String = ""
        Assert.True(Converter.CAuth.FileToDataObject(text, auth, version))
        Assert.Equal("1.0.0", version)
        Assert.Equal("S10", auth.ServerSetting.ServerType)
        Assert.Equal("S31", auth.AuthSetting.CommonMode.PublicUserSetting.EnablePrintSend)
        Assert.Equal("ann@example.com", auth.UserCollection(0).Address)
        Assert.Equal("3", auth.UserCollection(0).TrackID)
        Assert.Equal("Lab", auth.TrackCollection(0).Name)
        ' Cutting the group row down to two fields makes the converter return False.
        Assert.False(Converter.CAuth.FileToDataObject(text.Replace(group, "3" & vbTab & "Lab"), New CAuthentication(), version))
    End Sub

End Class
