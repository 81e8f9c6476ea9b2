' Wraps one CTextPrintInfo, imported from the Address.Parameter namespace, as a serializable
' parameter object. A fresh instance already holds a new CTextPrintInfo. Copy takes the nested
' value through CTextPrintInfo's own Copy. Equals hands the whole comparison to CTextPrintInfo's
' Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    <Serializable()> _
    Public Class CForcedPrintInSending
#Region "Variable"
        ''' <summary>
        ''' Created eagerly, so TextPrintInfo is not Nothing on a new instance; Copy and Equals call
        ''' into it directly.
        ''' </summary>
        Private myTextPrintInfo As New CTextPrintInfo
#End Region

#Region "Property"
        Public Property TextPrintInfo() As CTextPrintInfo
            Get
                Return myTextPrintInfo
            End Get
            Set(ByVal Value As CTextPrintInfo)
                myTextPrintInfo = Value
            End Set
        End Property
#End Region

#Region "New"
        ''' <summary>
        ''' Constructorメソッド
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "COPY/Equals"
        ''' <summary>
        ''' 自身の内容をコピーした新しいインスタンスを生成する
        ''' </summary>
        Public Function Copy() As CForcedPrintInSending
            Dim objKeep As New CForcedPrintInSending()

            With objKeep
                ' Goes through CTextPrintInfo's Copy rather than assigning the same reference to
                ' the new instance.
                .TextPrintInfo = Me.TextPrintInfo.Copy
            End With
            Return objKeep
        End Function
        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CForcedPrintInSending) As Boolean
            With objInfo
                ' The result is whatever CTextPrintInfo's Equals returns for the two nested
                ' objects; the wrappers themselves are not compared.
                If Me.TextPrintInfo.Equals(.TextPrintInfo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
