' Holds ten contact and link strings for a device, each defaulting to "", and is written to XML
' under the type name GeneralContact. CDeviceGeneralInfo keeps one of these and relies on the Copy
' and Equals below. Copy builds a new instance string by string. Equals compares the same ten
' strings in the same order and returns False at the first difference.
Option Strict On
Option Explicit On
Option Infer Off

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' general連絡先 クラス
    ''' </summary>
    ''' <remarks>機能私書箱</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        ''' <summary>sitename</summary>
        Public Property SiteName() As String = ""

        ''' <summary>info</summary>
        Public Property Info() As String = ""

        ''' <summary>product help url</summary>
        Public Property ProductHelpUrl() As String = ""

        ''' <summary>corp url</summary>
        Public Property CorpUrl() As String = ""

        ''' <summary>supply info</summary>
        Public Property SupplyInfo() As String = ""

        ''' <summary>phone number</summary>
        Public Property PhoneNumber() As String = ""

        ''' <summary>email address</summary>
        Public Property EmailAddress() As String = ""

        ''' <summary>utility link</summary>
        Public Property UtilityLink() As String = ""

        'MC2248 2.Manage版削除 2016.11.01 START
        ''' <summary>online help url</summary>
        Public Property OnlineHelpUrl() As String = ""

        ''' <summary>driver url</summary>
        Public Property DriverUrl() As String = ""

        'MC2248 2.Manage版削除 2016.11.01 END


        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub

        ''' <summary>クラスのコンテンツコピー</summary>
        Public Function Copy() As CGeneralContact
            ' A new instance is made, so the copy shares no object with the original apart from
            ' immutable strings.
            Dim objP As New CGeneralContact
            With objP
                .SiteName = SiteName
                .Info = Info
                .ProductHelpUrl = ProductHelpUrl
                .CorpUrl = CorpUrl
                .SupplyInfo = SupplyInfo
                .PhoneNumber = PhoneNumber
                .EmailAddress = EmailAddress
                .UtilityLink = UtilityLink
                'MC2248 2.Manage版削除 2016.11.01 START
                .OnlineHelpUrl = OnlineHelpUrl
                .DriverUrl = DriverUrl
                'MC2248 2.Manage版削除 2016.11.01 END
            End With
            Return objP
        End Function

        ''' <summary>
        ''' コンテンツのすべて = 演算子比較
        ''' </summary>
        ''' <param name="objInfo">比較オブジェクト</param>
        ''' <returns>True=すべて一致
        '''          False=一部不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' A Nothing argument raises NullReferenceException at the first member access rather
            ' than returning False.
            With objInfo
                ' Comparison is ordinal and case-sensitive, so URLs or addresses that differ only
                ' in letter case count as different. A Nothing string on this side throws, while
                ' one on the other side, with a value here, gives False.
                If Not Me.SiteName.Equals(.SiteName) Then
                    Return False
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If
                If Not Me.CorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If
                If Not Me.EmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If
                If Not Me.UtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If

                'MC2248 2.Manage版削除 2016.11.01 START
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If
                If Not Me.DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If
                'MC2248 2.Manage版削除 2016.11.01 END

            End With
            ' Reached only when all ten strings match, which is what lets
            ' CDeviceGeneralInfo.Equals treat two contacts as the same.
            Return True
        End Function

    End Class

End Namespace
