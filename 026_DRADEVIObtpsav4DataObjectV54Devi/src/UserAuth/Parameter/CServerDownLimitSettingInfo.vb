' Holds five limit values as text plus five in-memory Boolean flags, serialized to XML under the
' type name ServerDownLimitSettingInfo. The text properties carry the serialized state, while the
' isXxx properties are marked XmlIgnore, so XmlSerializer neither writes nor reads them. A new
' instance starts with every limit at "0" and every flag False. Copy and Equals both work on the
' five text values only, so the flags of a copy start False and the flags never affect a
' comparison.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' サーバーダウン時制限設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ServerDownLimitSettingInfo")> _
    Public Class CServerDownLimitSettingInfo

        ''' <summary>
        ''' Limits are kept as text exactly as stored in XML; nothing here parses or range-checks
        ''' them, and the setters accept any string, including Nothing.
        ''' </summary>
        Private myPrintLimit As String
        Private myPrintLimitColor As String
        Private myPrintLimitMonochrome As String
        Private myBoxLimit As String
        Private myCollectionLimit As String
        ''' <summary>
        ''' Set only through their own properties, so each flag starts at the Boolean default False
        ''' on every new instance, including one returned by Copy.
        ''' </summary>
        Private myblnPrintLimit As Boolean
        Private myblnPrintLimitColor As Boolean
        Private myblnPrintLimitMonochrome As Boolean
        Private myblnBoxLimit As Boolean
        Private myblnCollectionLimit As Boolean

        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"

        ''' <summary>
        '''  Get/Setプロパティ：PrintLimit <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>PrintLimit</returns>
        ''' <remarks></remarks>
        Public Property PrintLimit() As String
            Get
                Return myPrintLimit
            End Get
            Set(ByVal value As String)
                myPrintLimit = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：PrintLimitColor <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>PrintLimitColor</returns>
        ''' <remarks></remarks>
        Public Property PrintLimitColor() As String
            Get
                Return myPrintLimitColor
            End Get
            Set(ByVal value As String)
                myPrintLimitColor = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：PrintLimitMonochrome <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>PrintLimitMonochrome</returns>
        ''' <remarks></remarks>
        Public Property PrintLimitMonochrome() As String
            Get
                Return myPrintLimitMonochrome
            End Get
            Set(ByVal value As String)
                myPrintLimitMonochrome = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：BoxLimit <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>BoxLimit</returns>
        ''' <remarks></remarks>
        Public Property BoxLimit() As String
            Get
                Return myBoxLimit
            End Get
            Set(ByVal value As String)
                myBoxLimit = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：CollectionLimit <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>CollectionLimit</returns>
        ''' <remarks></remarks>
        Public Property CollectionLimit() As String
            Get
                Return myCollectionLimit
            End Get
            Set(ByVal value As String)
                myCollectionLimit = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：isPrintLimit <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>isPrintLimit</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isPrintLimit() As Boolean
            Get
                ' XmlIgnore keeps this flag out of XML, so its value lasts only as long as this
                ' object and is False again after a serialize and deserialize round trip; the
                ' other four flags behave the same way.
                Return myblnPrintLimit
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimit = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：isPrintLimitColor <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>isPrintLimitColor</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isPrintLimitColor() As Boolean
            Get
                Return myblnPrintLimitColor
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitColor = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：isPrintLimitMonochrome <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>isPrintLimitMonochrome</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isPrintLimitMonochrome() As Boolean
            Get
                Return myblnPrintLimitMonochrome
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitMonochrome = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：isBoxLimit <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>isBoxLimit</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isBoxLimit() As Boolean
            Get
                Return myblnBoxLimit
            End Get
            Set(ByVal value As Boolean)
                myblnBoxLimit = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：isCollectionLimit <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>isCollectionLimit</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isCollectionLimit() As Boolean
            Get
                Return myblnCollectionLimit
            End Get
            Set(ByVal value As Boolean)
                myblnCollectionLimit = value
            End Set
        End Property

        ''' <summary>
        ''' サーバーダウン時制限設定情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting each limit at "0" rather than Nothing lets Equals call .Equals on every
            ' value of a fresh instance; a limit later set to Nothing on this object makes that
            ' call raise NullReferenceException.
            myPrintLimit = "0"
            myPrintLimitColor = "0"
            myPrintLimitMonochrome = "0"
            myBoxLimit = "0"
            myCollectionLimit = "0"
        End Sub

        ''' <summary>
        ''' サーバーダウン時制限設定情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>サーバーダウン時制限設定情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CServerDownLimitSettingInfo

            ' The copy comes from the constructor, so its limits are "0" and its flags False until
            ' the five assignments below overwrite the limits.
            Dim objSettingInfo As New CServerDownLimitSettingInfo

            With objSettingInfo
                ' String references are shared, which is enough because .NET strings are
                ' immutable; assigning a new limit to either object replaces its own reference and
                ' leaves the other untouched.
                .PrintLimit = Me.PrintLimit
                .PrintLimitColor = Me.PrintLimitColor
                .PrintLimitMonochrome = Me.PrintLimitMonochrome
                .BoxLimit = Me.BoxLimit
                .CollectionLimit = Me.CollectionLimit
            End With

            Return objSettingInfo

        End Function

        ''' <summary>
        ''' サーバーダウン時制限設定情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較サーバーダウン時制限設定情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CServerDownLimitSettingInfo) As Boolean

            ' Ordinal, case-sensitive String.Equals on each limit, stopping at the first
            ' difference. A Nothing argument raises NullReferenceException at the first read
            ' inside the With block, while a limit that is Nothing on the other object only gives
            ' False. The text is not parsed, so "10" and "010" are unequal although both read as
            ' ten.
            With objInfo

                If Not Me.PrintLimit.Equals(.PrintLimit) Then
                    Return False
                End If

                If Not Me.PrintLimitColor.Equals(.PrintLimitColor) Then
                    Return False
                End If

                If Not Me.PrintLimitMonochrome.Equals(.PrintLimitMonochrome) Then
                    Return False
                End If

                If Not Me.BoxLimit.Equals(.BoxLimit) Then
                    Return False
                End If

                If Not Me.CollectionLimit.Equals(.CollectionLimit) Then
                    Return False
                End If

            End With

            ' Reached only when all five limits match exactly; the flags are not consulted, so
            ' objects that differ only in them compare equal.
            Return True

        End Function

    End Class

End Namespace
