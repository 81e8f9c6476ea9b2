' Aggregates the print configuration into three nested parts: common settings, finishing and
' text-print information. Copy and Equals delegate to each part in turn, so the copy is as deep as
' the parts' own Copy methods, and Equals returns False at the first part that differs. SetDefault
' touches only the text-print part.
Option Explicit On
Option Strict On


Namespace Address.Parameter
    ''' <summary>
    ''' プリント情報クラス
    ''' </summary>
    ''' <remarks>
    ''' inf_Device_Parameter_User_Print_Configurationに対応
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CPrintConfiguration

#Region "Membars"

        ''' <summary>
        ''' Each part is created with the instance, so Copy, Equals and SetDefault can call into it
        ''' at once; setting a part to Nothing makes those calls throw NullReferenceException.
        ''' </summary>
        Private myPrintCommon As CPrintCommon = New CPrintCommon
        '''<summary>
        '''共通設定
        '''</summary>
        Public Property PrintCommon() As CPrintCommon
            Get
                Return myPrintCommon
            End Get
            Set(ByVal Value As CPrintCommon)
                myPrintCommon = Value
            End Set
        End Property

        Private myFinishing As CFinishing = New CFinishing
        '''<summary>
        '''仕上設定
        '''inf_Device_Parameter_User_Print_Configuration_Finishingに対応
        '''</summary>
        Public Property Finishing() As CFinishing
            Get
                Return myFinishing
            End Get
            Set(ByVal Value As CFinishing)
                myFinishing = Value
            End Set
        End Property

        Private myTextPrintInfo As CTextPrintInfo = New CTextPrintInfo
        Public Property TextPrintInfo() As CTextPrintInfo
            Get
                Return myTextPrintInfo
            End Get
            Set(ByVal Value As CTextPrintInfo)
                myTextPrintInfo = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As CPrintConfiguration
            Dim objInf As New CPrintConfiguration
            With objInf
                ' Each part gets its own Copy so edits to the copy do not reach this instance
                ' through shared nested objects.
                .PrintCommon = PrintCommon.Copy()
                .Finishing = Finishing.Copy()
                .TextPrintInfo = TextPrintInfo.Copy()
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrintConfiguration) As Boolean
            With objInfo
                ' Comparison order is PrintCommon, Finishing, TextPrintInfo; objInfo must not be
                ' Nothing.
                If Not Me.PrintCommon.Equals(.PrintCommon) Then Return False
                If Not Me.Finishing.Equals(.Finishing) Then Return False
                If Not Me.TextPrintInfo.Equals(.TextPrintInfo) Then Return False
            End With
            Return True
        End Function


        '''<summary>
        '''初期値設定
        '''</summary>
        Public Sub SetDefault()
            ' Only TextPrintInfo is reset; PrintCommon and Finishing keep their current values,
            ' and CPrintCommon offers no SetDefault of its own.
            myTextPrintInfo.SetDefault()
        End Sub

#End Region

    End Class
End Namespace
