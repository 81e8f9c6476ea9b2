Imports System.IO
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine

Namespace BeanSerializer
    ''' <summary>
    ''' Reads and writes beans as XML: a bean is an element named after it, each value a child
    ''' element, and a list of beans a child holding one element per bean. Only the properties that
    ''' the definition names are read.
    ''' An encrypted file is FILE_HEADER, a 16-byte salt, then the XML encrypted with AES; key and
    ''' IV are derived from the password and the salt.
    ''' </summary>
    Public Class BeanLoader

#Region "定数"
        Private Shared ReadOnly FILE_HEADER As Byte() = System.Text.Encoding.ASCII.GetBytes("PSDABEANS")
        ''' <summary>
        ''' Password of the files that the application encrypts for itself.
        ''' </summary>
        Private Const APP_PASSWORD As String = "DRADEVIO.bt.psda.Core.DataContainer"
#End Region '定数

#Region "Public Method"
        Public Shared Function LoadFromXml(ByVal fileName As String, ByVal proxy As BeansProxy, ByVal rootBeanName As String) As Bean
            Return readBean(proxy, rootBeanName, XDocument.Load(fileName).Root)
        End Function

        Public Shared Sub SaveWithAES(ByVal objBean As Bean, ByVal fileName As String)
            SaveWithAESByPassword(objBean, fileName, APP_PASSWORD)
        End Sub

        Public Shared Function LoadFromWithAES(ByVal fileName As String, ByVal proxy As BeansProxy, ByVal rootBeanName As String) As Bean
            Return LoadFromWithAESByPass(fileName, proxy, rootBeanName, APP_PASSWORD)
        End Function

        Public Shared Sub SaveWithAESByPassword(ByVal objBean As Bean, ByVal fileName As String, ByVal password As String)
            Dim salt(15) As Byte
            Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                rng.GetBytes(salt)
            End Using
            Using stream As New FileStream(fileName, FileMode.Create), aes As Aes = createAes(password, salt)
                stream.Write(FILE_HEADER, 0, FILE_HEADER.Length)
                stream.Write(salt, 0, salt.Length)
                Using crypto As New CryptoStream(stream, aes.CreateEncryptor(), CryptoStreamMode.Write)
                    Call New XDocument(writeBean(objBean)).Save(crypto)
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Nothing when the file does not start with FILE_HEADER, i.e. is of an older format.
        ''' A wrong password throws.
        ''' </summary>
        Public Shared Function LoadFromWithAESByPass(ByVal fileName As String, ByVal proxy As BeansProxy, ByVal rootBeanName As String, ByVal password As String) As Bean
            Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Dim header(FILE_HEADER.Length - 1) As Byte
                Dim salt(15) As Byte
                If stream.Read(header, 0, header.Length) <> header.Length OrElse Not header.SequenceEqual(FILE_HEADER) Then Return Nothing
                If stream.Read(salt, 0, salt.Length) <> salt.Length Then Throw New InvalidDataException(fileName)
                Using aes As Aes = createAes(password, salt), crypto As New CryptoStream(stream, aes.CreateDecryptor(), CryptoStreamMode.Read), plain As New MemoryStream()
                    crypto.CopyTo(plain)
                    plain.Position = 0
                    Return readBean(proxy, rootBeanName, XDocument.Load(plain).Root)
                End Using
            End Using
        End Function
#End Region 'Public Method

#Region "Private Method"
        Private Shared Function createAes(ByVal password As String, ByVal salt As Byte()) As Aes
            Dim objAes As Aes = Aes.Create()
            Using derive As New Rfc2898DeriveBytes(password, salt, 1000)
                objAes.Key = derive.GetBytes(32)
                objAes.IV = derive.GetBytes(16)
            End Using
            Return objAes
        End Function

        Private Shared Function readBean(ByVal proxy As BeansProxy, ByVal beanName As String, ByVal element As XElement) As Bean
            Dim definition As XmlProxy.BeanProxy = proxy.FindBean(beanName)
            If definition Is Nothing OrElse element.Name.LocalName <> beanName Then Throw New InvalidDataException(beanName)
            Dim objBean As Bean = BeanFactory.CreateInstanceByProxyObject(proxy, definition)
            For Each p As XmlProxy.PropertyProxy In definition.PropertyInfo
                Dim child As XElement = element.Element(p.Name)
                Dim itemName As String = p.ItemBeanName
                If child Is Nothing Then
                ElseIf itemName Is Nothing Then
                    objBean.SetValue(p.Name, p.ToValue(child.Value))
                Else
                    objBean.SetValue(p.Name, child.Elements(itemName).Select(Function(e) readBean(proxy, itemName, e)).ToList())
                End If
            Next
            Return objBean
        End Function

        Private Shared Function writeBean(ByVal objBean As Bean) As XElement
            Dim element As New XElement(objBean.Name)
            For Each valueName As String In objBean.ValueNames
                Dim value As Object = objBean.GetValue(valueName)
                Dim beans As List(Of Bean) = TryCast(value, List(Of Bean))
                If beans IsNot Nothing Then
                    element.Add(New XElement(valueName, beans.Select(AddressOf writeBean)))
                ElseIf value IsNot Nothing Then
                    element.Add(New XElement(valueName, value))
                End If
            Next
            Return element
        End Function
#End Region 'Private Method

    End Class
End Namespace
