Imports DRADEVIO.PSA.OpenAPI.service
Imports DRADEVIO.WELRATIX.OpenAPI.Header
Imports DRADEVIO.WELRATIX.OpenAPI.SOAP
Imports DRADEVIO.WELRATIX.OpenAPI.service
Imports DRADEVIO.WELRATIX.OpenAPI.OpenAPICommon
Imports System.ComponentModel
Imports System.Security.Cryptography.X509Certificates


Namespace Global.DRADEVIO.WELRATIX.OpenAPI
    ''' <summary>
    ''' Klasa slu¿y do sterowania po³aczeniem po³¹czenia z urz¹dzeniami wielofunkcyjnymi poprzez OpenAPI
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class OpenAPIController

        ''' <summary>
        ''' móg³by  byæ na póŸniej gdyby by³y problemy z Socketami
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ComSelect
            Socket = 0
            HttpWebRequest = 1
        End Enum
        ''' <summary>
        ''' Read on every executeMethod call, so changing it between commands switches the transport
        ''' for the next command. Socket, the default, makes a single attempt; HttpWebRequest
        ''' retries up to RetryCount.
        ''' </summary>
        Public CommunicationLibrary As ComSelect = ComSelect.Socket

        Private mySoapController As SoapController
        Private appReqHeader1 As AppReqHeader
        Private appResHeader1 As AppResHeader

        Private requestMessageValue As Byte()
        Private responseMessageValue As String
        ''' <summary>
        ''' Number of attempts on the HttpWebRequest path; the RetryCount setter keeps it within 1
        ''' to 5.
        ''' </summary>
        Private myRetryCount As Integer = 3
        ''' <summary>
        ''' Copied to SoapController only in the constructor. TimeOut reads and writes
        ''' SoapController directly, not this field.
        ''' </summary>
        Private myDefaultTimeOut As Integer = 5000
        Private myMethodName As String


        ''' <summary>
        ''' Konstruktor klasy OpenAPIController
        ''' </summary>
        ''' <param name="ipAddress">String, adres IP urzadzenia OpenAPI</param>
        ''' <param name="portNumber">Int32, nr portu AppSocketa OpenAPI</param>
        ''' <param name="_OpenAPIPath">String, _OpenAPIPath</param>
        ''' <param name="applicationId">Int32, ApplicationId</param>
        ''' <param name="appManagementID">Int32, AppManagementId</param>
        ''' <param name="userName">String, UserName</param>
        ''' <param name="passWord">String, PassWord</param>
        ''' <param name="_UseSSL">Boolean, true/false czy ma korzystac z ssl/tls</param>
        Sub New(ByVal ipAddress As String, ByVal portNumber As Integer, ByVal _OpenAPIPath As String, ByVal applicationId As Integer, ByVal appManagementID As Integer, ByVal userName As String, ByVal passWord As String, Optional ByVal _UseSSL As Boolean = False)
            ' This header carries the application IDs and user credentials and is reused for every
            ' command. The ApplicationID, AppManagementID, UserName and Password properties write
            ' into this same object, so changes apply from the next command on.
            appReqHeader1 = New AppReqHeader
            With appReqHeader1

                .ApplicationID = applicationId
                .AppManagementID = appManagementID
                .UserName = userName
                .Password = passWord
            End With

            ' Address, port, path and the SSL choice are held by SoapController. The IPAddress,
            ' PortNumber, UseSSL and proxy properties only forward to it.
            mySoapController = New SoapController(ipAddress, portNumber, _OpenAPIPath, _UseSSL)
            mySoapController.TimeOut = myDefaultTimeOut

        End Sub

        ''' <summary>
        ''' Adres IP urzadzenia OpenAPI
        ''' </summary>
        ''' <remarks></remarks>
        Public Property IPAddress() As String
            Get
                Return mySoapController.IPAddress
            End Get
            Set(ByVal Value As String)
                mySoapController.IPAddress = Value
            End Set
        End Property

        ''' <summary>
        '''Numer portu AppSocketa Open API, domyslnie: 50001
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortNumber() As Integer
            Get
                Return mySoapController.PortNumber
            End Get
            Set(ByVal Value As Integer)
                mySoapController.PortNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' ApplicationId Open API
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ApplicationID() As Long
            Get
                Return appReqHeader1.ApplicationID
            End Get
            Set(ByVal Value As Long)
                appReqHeader1.ApplicationID = Value
            End Set
        End Property

        ''' <summary>
        ''' AppManagementId OpenAPI
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AppManagementID() As Long
            Get
                Return appReqHeader1.AppManagementID
            End Get
            Set(ByVal Value As Long)
                appReqHeader1.AppManagementID = Value
            End Set
        End Property

        ''' <summary>
        ''' Uzytkownik wysylajacy komende
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return appReqHeader1.UserName
            End Get
            Set(ByVal Value As String)
                appReqHeader1.UserName = Value
            End Set
        End Property

        ''' <summary>
        ''' Haslo uzytkownika wysylajacego komende
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return appReqHeader1.Password
            End Get
            Set(ByVal Value As String)
                appReqHeader1.Password = Value
            End Set
        End Property

        ''' <summary>
        ''' Nazwa servisu /polecania
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property MethodName() As String
            Get
                Return myMethodName
            End Get
        End Property

        ''' <summary>
        ''' Nazwa servisu /polecania
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property ServiceName() As String
            Get
                ' Drops the six-character "AppReq" prefix; after GetBoxList, "AppReqGetBoxList"
                ' gives "GetBoxList". myMethodName is set only by executeMethod, so reading this
                ' before the first command throws, because the name is still Nothing.
                Return myMethodName.Substring("AppReq".Length)
            End Get
        End Property

        ''' <summary>
        ''' Forwarded to SoapController, which keeps the proxy settings used when it sends requests.
        ''' </summary>
        Public Property UseProxy() As Boolean
            Get
                Return mySoapController.UseProxy
            End Get
            Set(ByVal Value As Boolean)
                mySoapController.UseProxy = Value
            End Set
        End Property

        Public Property ProxyIP() As String
            Get
                Return mySoapController.ProxyIP
            End Get
            Set(ByVal Value As String)
                mySoapController.ProxyIP = Value
            End Set
        End Property

        Public Property ProxyPort() As Integer
            Get
                Return mySoapController.ProxyPort
            End Get
            Set(ByVal Value As Integer)
                mySoapController.ProxyPort = Value
            End Set
        End Property

        ''' <summary>
        ''' Odpowiedz otrzymana z urzadzenia
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ResponseMessage() As String
            Get
                Return responseMessageValue
            End Get
            Set(ByVal Value As String)
                ' Overwritten by every executeMethod call, so a value set from outside lasts only
                ' until the next command.
                responseMessageValue = Value
            End Set
        End Property

        Public Property RequestMessage() As String
            Get
                Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
                ' Decodes the stored bytes as UTF-8 on every read, and the setter encodes with
                ' UTF-8, so text set here reads back unchanged. Each executeMethod call replaces
                ' the buffer. Before the first command or set, the buffer is Nothing and decoding
                ' it throws.
                RequestMessage = encoding.GetString(requestMessageValue)
            End Get
            Set(ByVal Value As String)
                requestMessageValue = System.Text.Encoding.UTF8.GetBytes(Value)
            End Set
        End Property

        ''' <summary>
        ''' Ustawienie z ilu prob wysylania komend polaczenie ma sie skladac
        ''' </summary>
        ''' <remarks></remarks>
        Public Property RetryCount() As Integer
            Get
                Return myRetryCount
            End Get
            Set(ByVal Value As Integer)
                ' Only 1 to 5 are accepted. 0, negative values and 6 or more are silently ignored,
                ' and the previous value, 3 by default, stays. The count is used only when
                ' CommunicationLibrary is HttpWebRequest.
                If Value > 0 AndAlso Value < 6 Then
                    myRetryCount = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Czas odczytywania danych.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TimeOut() As Integer
            Get
                Return mySoapController.TimeOut
            End Get
            Set(ByVal Value As Integer)
                ' Zero or negative values are ignored and the current timeout is kept. Other
                ' values go straight to SoapController, which the constructor set to 5000.
                If Value > 0 Then
                    mySoapController.TimeOut = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Property odpowiadajace za "bycie po ssl'u"
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UseSSL() As Boolean
            Get
                Return mySoapController.UseSSL
            End Get
            Set(ByVal Value As Boolean)
                mySoapController.UseSSL = Value
            End Set
        End Property

        ''' <summary>
        ''' Status ostatniej operacji. Nie moze byc uzywane do sprawdzania czy odpowiedź zostala przeczytana poprawnie. Aby to sprawdzic, nalezy uzyc LastErrorCode
        ''' </summary>
        ''' <remarks></remarks>
        Public ResponseStatus As String

        ''' <summary>
        ''' Fault OpenAPI w SOAP'ie
        ''' </summary>
        ''' <remarks></remarks>
        Public Fault As Fault

        ''' <summary>
        ''' Ostatni blad komunikacji OpenAPI
        ''' </summary>
        ''' <remarks></remarks>
        Public LastErrorCode As SoapController.ErrorCode = SoapController.ErrorCode.NoError

        ''' <summary>
        ''' Ostatni blad OpenAPI, mowiaca o bledach w wyniku wykonania serwisu OpenAPI, a nie same polecania
        ''' </summary>
        ''' <remarks></remarks>
        Public LastOpenApiError As CErrorDetails.OpenAPIErrorDetails = CErrorDetails.OpenAPIErrorDetails.NoError

        ''' <summary>
        ''' Wlasciwe jakies wysylanie komend, pod spodem Soap -> wysylanie...
        ''' </summary>
        ''' <param name="methodName">String, nazwa servisu</param>
        ''' <param name="parameter">?, Parametry polecania OpenAPI</param>
        ''' <param name="result">Cos, odpowiedni typ serwisu do polecania</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function executeMethod(ByVal methodName As String, ByVal parameter As Object, ByVal result As Object) As Object
            Dim mySerialization As SerializeController = New SerializeController
            ' The name is stored before sending, so MethodName, ServiceName and GetCertificate see
            ' this command's name even when the call fails later.
            myMethodName = methodName
            ' Fault and LastOpenApiError are cleared at the start of every call, so a result from
            ' a previous command cannot be read as belonging to this one. LastErrorCode is not
            ' cleared here; it is overwritten from SoapController after sending.
            Fault = Nothing
            ' A successful call leaves NoError here, because only the fault branch below sets
            ' another value.
            LastOpenApiError = CErrorDetails.OpenAPIErrorDetails.NoError

            'pakowanie parametrow polecania do postaci strumienia bajtow z naglowkiem, cialem soap'owym
            'naglowkami sieciowymi, ktore wysylamy zeby urzadzenie przyjelo od nas polecanie
            'zaglowki SOAP i sieciowe dodadzą się w trakcie wysylania


            Me.requestMessageValue = mySerialization.MakeSoapRequest(appReqHeader1, parameter, "_" + methodName)
            ' The bare method name stays on SoapController after the call, and GetCertificate
            ' sends it again.
            mySoapController.SoapActionMethod = methodName
            'tutaj jest rozroznienie pomiedzy webresponse, a tym nowym co staje sie duzo przydatniejsze od webresponse
            If Me.CommunicationLibrary = ComSelect.Socket Then
                ' The socket path makes exactly one attempt and never reads RetryCount. It takes
                ' the request as a string, decoded from requestMessageValue through the
                ' RequestMessage property, rather than the raw bytes used by the HttpWebRequest
                ' path.
                Me.ResponseMessage = mySoapController.getWebResponseBySocket(Me.RequestMessage)
            ElseIf CommunicationLibrary = ComSelect.HttpWebRequest Then
                ' Each attempt overwrites ResponseMessage, so after the loop it holds the reply of
                ' the last attempt made. The loop stops at the first attempt whose LastErrorCode
                ' is NoError. With the default RetryCount of 3 and every attempt failing, three
                ' requests go out and the loop sleeps 500 three times, including after the last
                ' attempt. That adds 1500 on top of the timeouts.
                For i As Integer = 1 To RetryCount
                    Me.ResponseMessage = mySoapController.getWebResponse(Me.requestMessageValue)
                    If mySoapController.LastErrorCode = SoapController.ErrorCode.NoError Then
                        Exit For
                    End If
                    Threading.Thread.Sleep(500)
                Next i
            End If
            ' Status and error code are copied once, after the last attempt. They describe that
            ' attempt only, not earlier failed ones.
            Me.ResponseStatus = mySoapController.ResponseStatus
            Me.LastErrorCode = mySoapController.LastErrorCode

            ' A socket communication error returns Nothing at once, whatever ResponseMessage
            ' holds. Fault and LastOpenApiError keep the values cleared at the start of this call.
            ' Other error codes do not stop processing here, so a non-empty response is still
            ' parsed even when LastErrorCode is not NoError.
            If Me.LastErrorCode = SoapController.ErrorCode.SocketCommunicationError Then
                Return Nothing
            End If
            If (ResponseMessage Is Nothing) Then
                Return Nothing
            End If
            Dim res As Object = result
            ' The empty response instance from the public wrapper is passed in with the raw reply.
            ' A Nothing envelope returns Nothing without touching Fault or LastOpenApiError.
            Dim responseEnvelope As ResponseEnvelope = mySerialization.extractSoapResponse(ResponseMessage, res)
            If (responseEnvelope Is Nothing) Then
                Return Nothing
            Else
                ' A body without ResponseParam is treated as a SOAP fault. The fault is kept and
                ' its error details are mapped to LastOpenApiError. The method still returns
                ' ResponseParam, which is Nothing here. Callers therefore get Nothing both for
                ' transport problems and for device-side faults, and must check LastErrorCode,
                ' Fault and LastOpenApiError to tell them apart.
                If (responseEnvelope.Body.ResponseParam Is Nothing) Then
                    Me.Fault = responseEnvelope.Body.Fault
                    Me.LastOpenApiError = CErrorDetails.GetErrorCode(Fault.detail.Result.ErrorDetails)
                Else
                    Me.Fault = Nothing
                End If
                ' ResponseParam is returned as Object; each public wrapper casts it to its own
                ' response type.
                Return responseEnvelope.Body.ResponseParam
            End If

        End Function

        ''' <summary>
        ''' Pobiera certyfikat z urzadzenia
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCertificate() As X509Certificate

            ' The SOAP action is set from the name of the last command sent; before any command it
            ' is Nothing.
            mySoapController.SoapActionMethod = Me.MethodName
            Return mySoapController.GetCertificate()

        End Function

        ''' <summary>
        ''' Dodaje certyfikat to RemoteCertificateValidationCallback'a
        ''' </summary>
        ''' <param name="certificate">X509Certificate, certyfikat</param>
        ''' <remarks></remarks>
        Public Sub AddCertificate(ByVal certificate As X509Certificate)
            mySoapController.AddCertificate(certificate)
        End Sub

        ''' <summary>
        ''' Mowi czy istnieje certyfikat w RemoteCertificateValidationCallback'u
        ''' </summary>
        ''' <param name="certificate">X509Certificate, certyfikat</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ContainsCertificate(ByVal certificate As X509Certificate) As Boolean
            Return mySoapController.ContainsCertificate(certificate)
        End Function

        ''' <summary>
        ''' Metoda sluzaca do potwierdzenia uzytkownika do wyslania polecen
        ''' </summary>
        ''' <param name="parameter">CAppReqConfirmUserAuth, parametry polecania</param>
        ''' <returns>CAppResConfirmUserAuth, odpowiedź na polecenie</returns>
        ''' <remarks></remarks>
        Public Function ConfirmUserAuth(ByVal parameter As CAppReqConfirmUserAuth) _
        As CAppResConfirmUserAuth
            ' Pattern shared by all wrappers. An empty response object of the expected type goes
            ' to executeMethod, and the returned object is cast back. The result is Nothing when
            ' the call failed or the device answered with a fault. A reply object of another type
            ' makes CType throw InvalidCastException.
            Dim result As CAppResConfirmUserAuth
            Dim res As CAppResConfirmUserAuth = New CAppResConfirmUserAuth
            result = CType(executeMethod("AppReqConfirmUserAuth", parameter, res), CAppResConfirmUserAuth)
            Return result
        End Function


        ''' <summary>
        ''' Pobieranie aktualnych ustawien authentycjacji
        ''' </summary>
        ''' <param name="parameter">CAppReqGetAuthSetting, parametry polecania</param>
        ''' <returns>CAppResGetAuthSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetAuthSetting(ByVal parameter As CAppReqGetAuthSetting) _
        As CAppResGetAuthSetting
            Dim result As CAppResGetAuthSetting
            Dim res As CAppResGetAuthSetting = New CAppResGetAuthSetting
            result = CType(executeMethod("AppReqGetAuthSetting", parameter, res), CAppResGetAuthSetting)
            Return result
        End Function

        ''' <summary>
        ''' Ustawianie ustawien authentyfikacji
        ''' </summary>
        ''' <param name="parameter">CAppReqSetAuthSetting, parametry polecania</param>
        ''' <returns>CAppResSetAuthSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function SetAuthSetting(ByVal parameter As CAppReqSetAuthSetting) _
        As CAppResSetAuthSetting
            ' The same variable serves first as the empty template and then as the result. After a
            ' failed call it holds Nothing, not the template.
            Dim result As CAppResSetAuthSetting = New CAppResSetAuthSetting
            result = CType(executeMethod("AppReqSetAuthSetting", parameter, result), CAppResSetAuthSetting)
            Return result
        End Function

        ''' <summary>
        ''' Metoda sluzaca do potwierdzenia administratora do wyslania polecen
        ''' </summary>
        ''' <param name="parameter">CAppReqConfirmAdmin, parametry polecania</param>
        ''' <returns>CAppResConfirmAdmin, odpowiedź na polecenie</returns>
        ''' <remarks></remarks>
        Public Function ConfirmAdmin(ByVal parameter As CAppReqConfirmAdmin) _
        As CAppResConfirmAdmin
            Dim result As CAppResConfirmAdmin
            Dim res As CAppResConfirmAdmin = New CAppResConfirmAdmin
            result = CType(executeMethod("AppReqConfirmAdmin", parameter, res), CAppResConfirmAdmin)
            Return result
        End Function


        ''' <summary>
        ''' Metoda sluzaca do sprawdzenia, czy jestesmy w stanie jakikolwiek porozumiec sie z urzadzeniem w trybie Open API
        ''' </summary>
        ''' <param name="parameter">CAppReqInitConnect, parametry polecania</param>
        ''' <returns>CAppResInitConnect, odpowiedź na polecenie</returns>
        ''' <remarks></remarks>
        Public Function InitConnect(ByVal parameter As CAppReqInitConnect) _
        As CAppResInitConnect
            Dim result As CAppResInitConnect
            Dim res As CAppResInitConnect = New CAppResInitConnect
            result = CType(executeMethod("AppReqInitConnect", parameter, res), CAppResInitConnect)
            Return result
        End Function


        ''' <summary>
        ''' Pobranie ustawien authentykacji
        ''' </summary>
        ''' <param name="parameter">CAppReqGetUserAuthSetting, parametry polecania</param>
        ''' <returns>CAppResGetUserAuthSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthSetting(ByVal parameter As CAppReqGetUserAuthSetting) _
        As CAppResGetUserAuthSetting
            Dim result As CAppResGetUserAuthSetting
            Dim res As CAppResGetUserAuthSetting = New CAppResGetUserAuthSetting
            result = CType(executeMethod("AppReqGetUserAuthSetting", parameter, res), CAppResGetUserAuthSetting)
            Return result
        End Function

        ''' <summary>
        ''' Ustawianie nowych ustawien authentykacji użytkownika
        ''' </summary>
        ''' <param name="parameter">CAppReqSetUserAuthSetting, parametry polecania</param>
        ''' <returns>CAppResSetUserAuthSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function SetUserAuthSetting(ByVal parameter As CAppReqSetUserAuthSetting) _
        As CAppResSetUserAuthSetting
            Dim result As CAppResSetUserAuthSetting = New CAppResSetUserAuthSetting
            result = CType(executeMethod("AppReqSetUserAuthSetting", parameter, result), CAppResSetUserAuthSetting)
            Return result
        End Function

        ''' <summary>
        ''' Metoda sluzaca do odczytania wiadomosci zawierajacej informacje o technicznych podsumy itd
        ''' </summary>
        ''' <param name="parameter">CAppReqGetSupportMessage, parametry polecania</param>
        ''' <returns>CAppResGetSupportMessage, odpowiedź na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetSupportMessage(ByVal parameter As CAppReqGetSupportMessage) _
        As CAppResGetSupportMessage
            Dim result As CAppResGetSupportMessage
            Dim res As CAppResGetSupportMessage = New CAppResGetSupportMessage
            result = CType(executeMethod("AppReqGetSupportMessage", parameter, res), CAppResGetSupportMessage)
            Return result
        End Function

        ''' <summary>
        ''' Metoda odczytujaca informacje zwiazane z licznikami
        ''' </summary>
        ''' <param name="parameter">CAppReqGetCounterInfo, parametry polecania</param>
        ''' <returns>CAppResGetCounterInfo, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetCounterInfo(ByVal parameter As CAppReqGetCounterInfo) _
        As CAppResGetCounterInfo
            Dim result As CAppResGetCounterInfo
            Dim res As CAppResGetCounterInfo = New CAppResGetCounterInfo
            result = CType(executeMethod("AppReqGetCounterInfo", parameter, res), CAppResGetCounterInfo)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca wartosc licznika
        ''' </summary>
        ''' <param name="parameter">CAppReqGetAuthCounter, parametry polecania</param>
        ''' <returns>CAppResGetAuthCounter, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetAuthCounter(ByVal parameter As CAppReqGetAuthCounter) _
        As CAppResGetAuthCounter
            Dim result As CAppResGetAuthCounter
            Dim res As CAppResGetAuthCounter = New CAppResGetAuthCounter
            result = CType(executeMethod("AppReqGetAuthCounter", parameter, res), CAppResGetAuthCounter)
            Return result
        End Function

        Public Function ChangeUserAuthPassword(ByVal service As CAppReqChangeUserAuthPassword) _
        As CAppResChangeUserAuthPassword
            Dim result As CAppResChangeUserAuthPassword
            Dim res As CAppResChangeUserAuthPassword = New CAppResChangeUserAuthPassword
            result = CType(executeMethod("AppReqChangeUserAuthPassword", service, res), CAppResChangeUserAuthPassword)
            Return result
        End Function

        Public Function CreateBox(ByVal service As CAppReqCreateBox) _
        As CAppResCreateBox
            Dim result As CAppResCreateBox
            Dim res As CAppResCreateBox = New CAppResCreateBox
            result = CType(executeMethod("AppReqCreateBox", service, res), CAppResCreateBox)
            Return result
        End Function

        ''' <summary>
        ''' Metoda odpowiedzialna za usuniecie podanego skrytki.
        ''' </summary>
        ''' <param name="service">CAppReqDeleteBox, parametry polecania</param>
        ''' <returns>CAppResDeleteBox, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function DeleteBox(ByVal service As CAppReqDeleteBox) _
        As CAppResDeleteBox
            Dim result As CAppResDeleteBox
            Dim res As CAppResDeleteBox = New CAppResDeleteBox
            result = CType(executeMethod("AppReqDeleteBox", service, res), CAppResDeleteBox)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pozwalajaca na zmiane trybu użytkowania skrytki.
        ''' </summary>
        ''' <param name="service">CAppReqChangeBoxMode, parametry polecania</param>
        ''' <returns>CAppResChangeBoxMode, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxMode(ByVal service As CAppReqChangeBoxMode) _
        As CAppResChangeBoxMode
            Dim result As CAppResChangeBoxMode
            Dim res As CAppResChangeBoxMode = New CAppResChangeBoxMode
            result = CType(executeMethod("AppReqChangeBoxMode", service, res), CAppResChangeBoxMode)
            Return result

        End Function

        ''' <summary>
        ''' Metoda pozwalajaca na zmiane wlasciciela skrytki.
        ''' </summary>
        ''' <param name="service">CAppReqChangeBoxOwner, parametry polecania</param>
        ''' <returns>CAppResChangeBoxOwner, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxOwner(ByVal service As CAppReqChangeBoxOwner) _
        As CAppResChangeBoxOwner
            Dim result As CAppResChangeBoxOwner
            Dim res As CAppResChangeBoxOwner = New CAppResChangeBoxOwner
            result = CType(executeMethod("AppReqChangeBoxOwner", service, res), CAppResChangeBoxOwner)
            Return result
        End Function

        ''' <summary>
        ''' Pobiera liste skrytek'
        ''' </summary>
        ''' <param name="service">CAppReqGetBoxList, parametry polecania</param>
        ''' <returns>CAppResGetBoxList, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetBoxList(ByVal service As CAppReqGetBoxList) _
        As CAppResGetBoxList
            Dim result As CAppResGetBoxList
            Dim res As CAppResGetBoxList = New CAppResGetBoxList
            result = CType(executeMethod("AppReqGetBoxList", service, res), CAppResGetBoxList)
            Return result
        End Function

        Public Function GetBoxJobList(ByVal service As CAppReqGetBoxJobList) _
        As CAppResGetBoxJobList
            Dim result As CAppResGetBoxJobList
            Dim res As CAppResGetBoxJobList = New CAppResGetBoxJobList
            result = CType(executeMethod("AppReqGetBoxJobList", service, res), CAppResGetBoxJobList)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca szczegoly na temat wybranej skrytki.
        ''' </summary>
        ''' <param name="service">CAppReqGetBoxInfoDetails, parametry polecania</param>
        ''' <returns>CAppResGetBoxInfoDetails, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetBoxInfoDetails(ByVal service As CAppReqGetBoxInfoDetails) _
        As CAppResGetBoxInfoDetails
            Dim result As CAppResGetBoxInfoDetails
            Dim res As CAppResGetBoxInfoDetails = New CAppResGetBoxInfoDetails
            result = CType(executeMethod("AppReqGetBoxInfoDetails", service, res), CAppResGetBoxInfoDetails)
            Return result
        End Function

        ''' <summary>
        ''' Polecenie weryfikujaco haslo skrytki.
        ''' </summary>
        ''' <param name="service">CAppReqConfirmBoxPassword, parametry polecania</param>
        ''' <returns>CAppResConfirmBoxPassword, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function ConfirmBoxPassword(ByVal service As CAppReqConfirmBoxPassword) _
        As CAppResConfirmBoxPassword
            Dim result As CAppResConfirmBoxPassword
            Dim res As CAppResConfirmBoxPassword = New CAppResConfirmBoxPassword
            result = CType(executeMethod("AppReqConfirmBoxPassword", service, res), CAppResConfirmBoxPassword)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca wolny identyfikator skrytki.
        ''' </summary>
        ''' <param name="service">CAppReqGetEmptyBoxID, parametry polecania</param>
        ''' <returns>CAppResGetEmptyBoxID, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxID(ByVal service As CAppReqGetEmptyBoxID) _
        As CAppResGetEmptyBoxID
            Dim result As CAppResGetEmptyBoxID
            Dim res As CAppResGetEmptyBoxID = New CAppResGetEmptyBoxID
            result = CType(executeMethod("AppReqGetEmptyBoxID", service, res), CAppResGetEmptyBoxID)
            Return result
        End Function

        ''' <summary>
        ''' Pobieranie aktualnych ustawien trakcji
        ''' </summary>
        ''' <param name="service">CAppReqGetTrackSetting, parametry polecania</param>
        ''' <returns>CAppResGetTrackSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetTrackSetting(ByVal service As CAppReqGetTrackSetting) _
        As CAppResGetTrackSetting
            Dim result As CAppResGetTrackSetting
            Dim res As CAppResGetTrackSetting = New CAppResGetTrackSetting
            result = CType(executeMethod("AppReqGetTrackSetting", service, res), CAppResGetTrackSetting)
            Return result
        End Function

        ''' <summary>
        ''' Ustawianie aktualnych ustawien trakcji
        ''' </summary>
        ''' <param name="service">CAppReqSetTrackSetting, parametry polecania</param>
        ''' <returns>CAppResSetTrackSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function SetTrackSetting(ByVal service As CAppReqSetTrackSetting) _
        As CAppResSetTrackSetting
            Dim result As CAppResSetTrackSetting = New CAppResSetTrackSetting
            result = CType(executeMethod("AppReqSetTrackSetting", service, result), CAppResSetTrackSetting)
            Return result
        End Function

        ''' <summary>
        ''' Pobieranie licznika trakcji
        ''' </summary>
        ''' <param name="service">CAppReqGetTrackCounterInfo, parametry polecania</param>
        ''' <returns>CAppResGetTrackCounterInfo, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetTrackCounterInfo(ByVal service As CAppReqGetTrackCounterInfo) _
        As CAppResGetTrackCounterInfo
            Dim result As CAppResGetTrackCounterInfo
            Dim res As CAppResGetTrackCounterInfo = New CAppResGetTrackCounterInfo
            result = CType(executeMethod("AppReqGetTrackCounterInfo", service, res), CAppResGetTrackCounterInfo)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca capability urzadzenia, czyli mozliwosci
        ''' </summary>
        ''' <param name="service">CAppReqGetAuthCapability, parametry polecania</param>
        ''' <returns>CAppResGetAuthCapability, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetAuthCapability(ByVal service As CAppReqGetAuthCapability) _
        As CAppResGetAuthCapability
            Dim result As CAppResGetAuthCapability
            Dim res As CAppResGetAuthCapability = New CAppResGetAuthCapability
            result = CType(executeMethod("AppReqGetAuthCapability", service, res), CAppResGetAuthCapability)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca informacje o urzadzeniu w sposób uproszczony.
        ''' </summary>
        ''' <param name="service">CAppReqGetDeviceInfo, parametry polecania</param>
        ''' <returns>CAppResGetDeviceInfo, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfo(ByVal service As CAppReqGetDeviceInfo) _
        As CAppResGetDeviceInfo
            Dim result As CAppResGetDeviceInfo
            Dim res As CAppResGetDeviceInfo = New CAppResGetDeviceInfo
            result = CType(executeMethod("AppReqGetDeviceInfo", service, res), CAppResGetDeviceInfo)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca aktualny status urzadzenia.
        ''' </summary>
        ''' <param name="service">CAppReqGetDeviceStatus, parametry polecania</param>
        ''' <returns>CAppResGetDeviceStatus, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceStatus(ByVal service As CAppReqGetDeviceStatus) _
        As CAppResGetDeviceStatus
            Dim result As CAppResGetDeviceStatus
            Dim res As CAppResGetDeviceStatus = New CAppResGetDeviceStatus
            result = CType(executeMethod("AppReqGetDeviceStatus", service, res), CAppResGetDeviceStatus)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca szczegolowe informacje na temat urzadzenia.
        ''' </summary>
        ''' <param name="service">CAppReqGetDeviceInfoDetail, parametry polecania</param>
        ''' <returns>CAppResGetDeviceInfoDetail, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail(ByVal service As CAppReqGetDeviceInfoDetail) _
        As CAppResGetDeviceInfoDetail
            Dim result As CAppResGetDeviceInfoDetail
            Dim res As CAppResGetDeviceInfoDetail = New CAppResGetDeviceInfoDetail
            result = CType(executeMethod("AppReqGetDeviceInfoDetail", service, res), CAppResGetDeviceInfoDetail)
            Return result
        End Function

        ''' <summary>
        ''' Metoda odpowiedzialna za ustawienie szczegolowych ustawien urzadzenia.
        ''' </summary>
        ''' <param name="service">CAppReqSetDeviceInfoDetail, parametry polecania</param>
        ''' <returns>CAppResSetDeviceInfoDetail, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function SetDeviceInfoDetail(ByVal service As CAppReqSetDeviceInfoDetail) _
        As CAppResSetDeviceInfoDetail
            Dim result As CAppResSetDeviceInfoDetail = New CAppResSetDeviceInfoDetail
            result = CType(executeMethod("AppReqSetDeviceInfoDetail", service, result), CAppResSetDeviceInfoDetail)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca staly ustawien urzadzenia.
        ''' </summary>
        ''' <param name="service">CAppReqGetDevicePermanentSetting, parametry polecania</param>
        ''' <returns>CAppResGetDevicePermanentSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting(ByVal service As CAppReqGetDevicePermanentSetting) _
        As CAppResGetDevicePermanentSetting
            Dim result As CAppResGetDevicePermanentSetting
            Dim res As CAppResGetDevicePermanentSetting = New CAppResGetDevicePermanentSetting
            result = CType(executeMethod("AppReqGetDevicePermanentSetting", service, res), CAppResGetDevicePermanentSetting)
            Return result
        End Function

        ''' <summary>
        ''' Metoda sluzaca do ustawania staly ustawien urzadzenia.
        ''' </summary>
        ''' <param name="service">CAppReqSetDevicePermanentSetting, parametry polecania</param>
        ''' <returns>CAppResSetDevicePermanentSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function SetDevicePermanentSetting(ByVal service As CAppReqSetDevicePermanentSetting) _
        As CAppResSetDevicePermanentSetting
            Dim result As CAppResSetDevicePermanentSetting = New CAppResSetDevicePermanentSetting
            result = CType(executeMethod("AppReqSetDevicePermanentSetting", service, result), CAppResSetDevicePermanentSetting)
            Return result
        End Function

        ''' <summary>
        ''' Metoda sluzaca do usuniecia ustawien front ui i back ui
        ''' </summary>
        ''' <param name="service">CAppReqDeleteUserAuthSetting, parametry polecania</param>
        ''' <returns>CAppResDeleteUserAuthSetting, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthSetting(ByVal service As CAppReqDeleteUserAuthSetting) _
        As CAppResDeleteUserAuthSetting
            Dim result As CAppResDeleteUserAuthSetting
            Dim res As CAppResDeleteUserAuthSetting = New CAppResDeleteUserAuthSetting
            result = CType(executeMethod("AppReqDeleteUserAuthSetting", service, res), CAppResDeleteUserAuthSetting)
            Return result
        End Function

        ''' <summary>
        ''' Metoda sluzaca do ustawienia loginu i hasla administratora
        ''' </summary>
        ''' <param name="service">CAppReqSetAdminPassword, parametry polecania</param>
        ''' <returns>CAppResSetAdminPassword, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function SetAdminPassword(ByVal service As CAppReqSetAdminPassword) _
        As CAppResSetAdminPassword
            Dim result As CAppResSetAdminPassword = New CAppResSetAdminPassword
            result = CType(executeMethod("AppReqSetAdminPassword", service, result), CAppResSetAdminPassword)
            Return result
        End Function

        ''' <summary>
        ''' Usunięcie trakcji
        ''' </summary>
        ''' <param name="service">CAppReqDeleteTrack, parametry polecania</param>
        ''' <returns>CAppResDeleteTrack, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function DeleteTrack(ByVal service As CAppReqDeleteTrack) _
        As CAppResDeleteTrack
            Dim result As CAppResDeleteTrack
            Dim res As CAppResDeleteTrack = New CAppResDeleteTrack
            result = CType(executeMethod("AppReqDeleteTrack", service, res), CAppResDeleteTrack)
            Return result
        End Function

        ''' <summary>
        ''' Funkcja potwierdzająca trakcję
        ''' </summary>
        ''' <param name="service">CAppReqConfirmTrack, parametry polecania</param>
        ''' <returns>CAppResConfirmTrack, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function ConfirmTrack(ByVal service As CAppReqConfirmTrack) _
        As CAppResConfirmTrack
            Dim result As CAppResConfirmTrack
            Dim res As CAppResConfirmTrack = New CAppResConfirmTrack
            result = CType(executeMethod("AppReqConfirmTrack", service, res), CAppResConfirmTrack)
            Return result
        End Function

        ''' <summary>
        ''' Metoda ustawiajaca wartosc licznika
        ''' </summary>
        ''' <param name="service">CAppReqSetAuthCounter, parametry polecania</param>
        ''' <returns>CAppResSetAuthCounter, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function SetAuthCounter(ByVal service As CAppReqSetAuthCounter) _
        As CAppResSetAuthCounter
            Dim result As CAppResSetAuthCounter = New CAppResSetAuthCounter
            result = CType(executeMethod("AppReqSetAuthCounter", service, result), CAppResSetAuthCounter)
            Return result
        End Function

        Public Function SetTrackCounter(ByVal service As CAppReqSetTrackCounter) _
        As CAppResSetTrackCounter
            Dim result As CAppResSetTrackCounter = New CAppResSetTrackCounter
            result = CType(executeMethod("AppReqSetTrackCounter", service, result), CAppResSetTrackCounter)
            Return result
        End Function

        ''' <summary>
        ''' Metoda sluzaca do kasowania liczników
        ''' </summary>
        ''' <param name="service">CAppReqClearAuthCounter, parametry polecania</param>
        ''' <returns>CAppResClearAuthCounter, odpowiedz na polecenie</returns>
        ''' <remarks></remarks>
        Public Function ClearAuthCounter(ByVal service As CAppReqClearAuthCounter) _
        As CAppResClearAuthCounter
            Dim result As CAppResClearAuthCounter
            Dim res As CAppResClearAuthCounter = New CAppResClearAuthCounter
            result = CType(executeMethod("AppReqClearAuthCounter", service, res), CAppResClearAuthCounter)
            Return result
        End Function

        Public Function ClearTrackCounter(ByVal service As CAppReqClearTrackCounter) _
        As CAppResClearTrackCounter
            Dim result As CAppResClearTrackCounter
            Dim res As CAppResClearTrackCounter = New CAppResClearTrackCounter
            result = CType(executeMethod("AppReqClearTrackCounter", service, res), CAppResClearTrackCounter)
            Return result
        End Function

        Public Function ConfirmConnect(ByVal service As CAppReqConfirmConnect) _
        As CAppResConfirmConnect
            Dim result As CAppResConfirmConnect
            Dim res As CAppResConfirmConnect = New CAppResConfirmConnect
            result = CType(executeMethod("AppReqConfirmConnect", service, res), CAppResConfirmConnect)
            Return result
        End Function

        ''' <summary>
        ''' Funkcja GetOpenApiVersion pobiera aktualną wersję OpenAPI.
        ''' </summary>
        ''' <param name="service">CAppReqGetOpenApiVersion, parametry polecania</param>
        ''' <returns>CAppResGetOpenApiVersion, odpowiedź na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetOpenApiVersion(ByVal service As CAppReqGetOpenApiVersion) _
        As CAppResGetOpenApiVersion
            Dim result As CAppResGetOpenApiVersion
            Dim res As CAppResGetOpenApiVersion = New CAppResGetOpenApiVersion
            result = CType(executeMethod("AppReqGetOpenApiVersion", service, res), CAppResGetOpenApiVersion)
            Return result
        End Function

        ''' <summary>
        ''' Polecenie to pobiera strukture skrócconej książki adresowej.
        ''' </summary>
        ''' <param name="service">CAppReqGetAbbrStructure, parametry polecania</param>
        ''' <returns>CAppResGetAbbrStructure, odpowiedź na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetAbbrStructure(ByVal service As CAppReqGetAbbrStructure) _
        As CAppResGetAbbrStructure
            Dim result As CAppResGetAbbrStructure
            Dim res As CAppResGetAbbrStructure = New CAppResGetAbbrStructure
            result = CType(executeMethod("AppReqGetAbbrStructure", service, res), CAppResGetAbbrStructure)
            Return result
        End Function

        Public Function GetAbbr(ByVal service As CAppReqGetAbbr) _
        As CAppResGetAbbr
            Dim result As CAppResGetAbbr
            Dim res As CAppResGetAbbr = New CAppResGetAbbr
            result = CType(executeMethod("AppReqGetAbbr", service, res), CAppResGetAbbr)
            Return result
        End Function

        Public Function SetAbbr(ByVal service As CAppReqSetAbbr) _
        As CAppResSetAbbr
            Dim result As CAppResSetAbbr = New CAppResSetAbbr
            result = CType(executeMethod("AppReqSetAbbr", service, result), CAppResSetAbbr)
            Return result
        End Function

        ''' <summary>
        ''' Odpowiedzialna za usuwanie jednej z pozycji w skróconej książce adresowej.
        ''' </summary>
        ''' <param name="service">CAppReqDeleteAbbr, parametry polecania</param>
        ''' <returns>CAppResDeleteAbbr, odpowiedź na polecenie</returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbr(ByVal service As CAppReqDeleteAbbr) _
        As CAppResDeleteAbbr
            Dim result As CAppResDeleteAbbr
            Dim res As CAppResDeleteAbbr = New CAppResDeleteAbbr
            result = CType(executeMethod("AppReqDeleteAbbr", service, res), CAppResDeleteAbbr)
            Return result
        End Function

        ''' <summary>
        ''' Metoda pobierajaca grupe adresow z skróconej książki adresowej
        ''' </summary>
        ''' <param name="service">CAppReqGetGroupAbbr, parametry polecania</param>
        ''' <returns>CAppResGetGroupAbbr, odpowiedź na polecenie</returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbr(ByVal service As CAppReqGetGroupAbbr) _
        As CAppResGetGroupAbbr
            Dim result As CAppResGetGroupAbbr
            Dim res As CAppResGetGroupAbbr = New CAppResGetGroupAbbr
            result = CType(executeMethod("AppReqGetGroupAbbr", service, res), CAppResGetGroupAbbr)
            Return result
        End Function

        Public Function SetGroupAbbr(ByVal service As CAppReqSetGroupAbbr) _
        As CAppResSetGroupAbbr
            Dim result As CAppResSetGroupAbbr = New CAppResSetGroupAbbr
            result = CType(executeMethod("AppReqSetGroupAbbr", service, result), CAppResSetGroupAbbr)
            Return result
        End Function

        Public Function DeleteGroupAbbr(ByVal service As CAppReqDeleteGroupAbbr) _
        As CAppResDeleteGroupAbbr
            Dim result As CAppResDeleteGroupAbbr
            Dim res As CAppResDeleteGroupAbbr = New CAppResDeleteGroupAbbr
            result = CType(executeMethod("AppReqDeleteGroupAbbr", service, res), CAppResDeleteGroupAbbr)
            Return result
        End Function

        Public Function GetProgramKeyStructure(ByVal service As CAppReqGetProgramKeyStructure) _
        As CAppResGetProgramKeyStructure
            Dim result As CAppResGetProgramKeyStructure
            Dim res As CAppResGetProgramKeyStructure = New CAppResGetProgramKeyStructure
            result = CType(executeMethod("AppReqGetProgramKeyStructure", service, res), CAppResGetProgramKeyStructure)
            Return result
        End Function

        Public Function DeleteProgramKey(ByVal service As CAppReqDeleteProgramKey) _
        As CAppResDeleteProgramKey
            Dim result As CAppResDeleteProgramKey
            Dim res As CAppResDeleteProgramKey = New CAppResDeleteProgramKey
            result = CType(executeMethod("AppReqDeleteProgramKey", service, res), CAppResDeleteProgramKey)
            Return result
        End Function

        Public Function GetProgramKey(ByVal service As CAppReqGetProgramKey) _
        As CAppResGetProgramKey
            Dim result As CAppResGetProgramKey
            Dim res As CAppResGetProgramKey = New CAppResGetProgramKey
            result = CType(executeMethod("AppReqGetProgramKey", service, res), CAppResGetProgramKey)
            Return result
        End Function

        Public Function SetProgramKey(ByVal service As CAppReqSetProgramKey) _
        As CAppResSetProgramKey
            Dim result As CAppResSetProgramKey = New CAppResSetProgramKey
            result = CType(executeMethod("AppReqSetProgramKey", service, result), CAppResSetProgramKey)
            Return result
        End Function

        Public Function EnterDeviceLock(ByVal service As CAppReqEnterDeviceLock) _
        As CAppResEnterDeviceLock
            Dim result As CAppResEnterDeviceLock
            Dim res As CAppResEnterDeviceLock = New CAppResEnterDeviceLock
            result = CType(executeMethod("AppReqEnterDeviceLock", service, res), CAppResEnterDeviceLock)
            Return result
        End Function

        Public Function ExitDeviceLock(ByVal service As CAppReqExitDeviceLock) _
        As CAppResExitDeviceLock
            Dim result As CAppResExitDeviceLock
            Dim res As CAppResExitDeviceLock = New CAppResExitDeviceLock
            result = CType(executeMethod("AppReqExitDeviceLock", service, res), CAppResExitDeviceLock)
            Return result
        End Function

        Public Function ExitPreHeat(ByVal service As CAppReqExitPreHeat) _
        As CAppResExitPreHeat
            Dim result As CAppResExitPreHeat
            Dim res As CAppResExitPreHeat = New CAppResExitPreHeat
            result = CType(executeMethod("AppReqExitPreHeat", service, res), CAppResExitPreHeat)
            Return result
        End Function

        Public Function EnterPreHeat(ByVal service As CAppReqEnterPreHeat) _
        As CAppResEnterPreHeat
            Dim result As CAppResEnterPreHeat
            Dim res As CAppResEnterPreHeat = New CAppResEnterPreHeat
            result = CType(executeMethod("AppReqEnterPreHeat", service, res), CAppResEnterPreHeat)
            Return result
        End Function

        Public Function GetDeviceCapability(ByVal service As CAppReqGetDeviceCapability) _
        As CAppResGetDeviceCapability
            Dim result As CAppResGetDeviceCapability
            Dim res As CAppResGetDeviceCapability = New CAppResGetDeviceCapability
            result = CType(executeMethod("AppReqGetDeviceCapability", service, res), CAppResGetDeviceCapability)
            Return result
        End Function

        Public Function GetDeviceStatusDetail(ByVal service As CAppReqGetDeviceStatusDetail) _
        As CAppResGetDeviceStatusDetail
            Dim result As CAppResGetDeviceStatusDetail
            Dim res As CAppResGetDeviceStatusDetail = New CAppResGetDeviceStatusDetail
            result = CType(executeMethod("AppReqGetDeviceStatusDetail", service, res), CAppResGetDeviceStatusDetail)
            Return result
        End Function

    End Class
End Namespace
