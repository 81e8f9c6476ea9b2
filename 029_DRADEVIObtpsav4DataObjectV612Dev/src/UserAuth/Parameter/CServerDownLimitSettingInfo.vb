' Keeps five limit settings as strings that default to "0", each paired with a Boolean flag held
' only in memory. Copy and Equals work on the five strings alone, so the flags neither carry into
' a copy nor affect equality. XmlIgnore keeps the flags out of serialized output, and the class is
' written to XML under the type name ServerDownLimitSettingInfo.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    <XmlType("ServerDownLimitSettingInfo")> Public Class CServerDownLimitSettingInfo

#Region " 定数定義 "
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"
#End Region

#Region " 変数定義 "
        ''' <summary>
        ''' Each limit is text with no parsing or range check in this class, and all five start at
        ''' "0".
        ''' </summary>
        Private myPrintLimit As String = "0"
        Private myPrintLimitColor As String = "0"
        Private myPrintLimitMonochrome As String = "0"
        Private myBoxLimit As String = "0"
        Private myCollectionLimit As String = "0"
#End Region

#Region " プロパティ定義 "
        ''' <summary>
        ''' These public read/write string properties are what XmlSerializer uses to write and read
        ''' the five limits.
        ''' </summary>
        Public Property PrintLimit() As String
            Get
                Return (myPrintLimit)
            End Get
            Set(ByVal Value As String)
                myPrintLimit = Value
            End Set
        End Property

        Public Property PrintLimitColor() As String
            Get
                Return (myPrintLimitColor)
            End Get
            Set(ByVal Value As String)
                myPrintLimitColor = Value
            End Set
        End Property

        Public Property PrintLimitMonochrome() As String
            Get
                Return (myPrintLimitMonochrome)
            End Get
            Set(ByVal Value As String)
                myPrintLimitMonochrome = Value
            End Set
        End Property

        Public Property BoxLimit() As String
            Get
                Return (myBoxLimit)
            End Get
            Set(ByVal Value As String)
                myBoxLimit = Value
            End Set
        End Property

        Public Property CollectionLimit() As String
            Get
                Return (myCollectionLimit)
            End Get
            Set(ByVal Value As String)
                myCollectionLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' Backing field for the flag below; like the other four flag fields, it starts as False
        ''' and changes only through its property.
        ''' </summary>
        Private myblnPrintLimit As Boolean
        ''' <summary>
        ''' Because of XmlIgnore, this value is lost when the object is serialized and deserialized,
        ''' unlike PrintLimit.
        ''' </summary>
        <XmlIgnore()> Public Property isPrintLimit() As Boolean
            Get
                Return myblnPrintLimit
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimit = value
            End Set
        End Property

        Private myblnPrintLimitColor As Boolean
        <XmlIgnore()> Public Property isPrintLimitColor() As Boolean
            Get
                Return myblnPrintLimitColor
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitColor = value
            End Set
        End Property

        Private myblnPrintLimitMonochrome As Boolean
        <XmlIgnore()> Public Property isPrintLimitMonochrome() As Boolean
            Get
                Return myblnPrintLimitMonochrome
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitMonochrome = value
            End Set
        End Property

        Private myblnBoxLimit As Boolean
        <XmlIgnore()> Public Property isBoxLimit() As Boolean
            Get
                Return myblnBoxLimit
            End Get
            Set(ByVal value As Boolean)
                myblnBoxLimit = value
            End Set
        End Property

        Private myblnCollectionLimit As Boolean
        <XmlIgnore()> Public Property isCollectionLimit() As Boolean
            Get
                Return myblnCollectionLimit
            End Get
            Set(ByVal value As Boolean)
                myblnCollectionLimit = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The copy's five Boolean flags stay at their default of False whatever this object's
        ''' flags hold, so a caller that needs them must set them again after copying.
        ''' </summary>
        Public Function Copy() As CServerDownLimitSettingInfo
            Dim LocalVar As New CServerDownLimitSettingInfo
            With LocalVar
                .PrintLimit = Me.PrintLimit
                .PrintLimitColor = Me.PrintLimitColor
                .PrintLimitMonochrome = Me.PrintLimitMonochrome
                .BoxLimit = Me.BoxLimit
                .CollectionLimit = Me.CollectionLimit
            End With
            Return LocalVar
        End Function

        ''' <summary>
        ''' Compares the five limit strings ordinally in declaration order and returns False at the
        ''' first difference. objInfo must not be Nothing. The Boolean flags are not checked, so two
        ''' objects that differ only in their flags count as equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CServerDownLimitSettingInfo) As Boolean
            With objInfo
                If Not PrintLimit.Equals(.PrintLimit) Then
                    Return (False)
                End If
                If Not PrintLimitColor.Equals(.PrintLimitColor) Then
                    Return (False)
                End If
                If Not PrintLimitMonochrome.Equals(.PrintLimitMonochrome) Then
                    Return (False)
                End If
                If Not BoxLimit.Equals(.BoxLimit) Then
                    Return (False)
                End If
                If Not CollectionLimit.Equals(.CollectionLimit) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
