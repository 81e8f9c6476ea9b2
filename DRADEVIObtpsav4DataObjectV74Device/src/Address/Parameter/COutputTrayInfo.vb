' Holds the output tray of a print job as two text values, an auto setting and a tray ID, both
' starting empty. Copy duplicates the two values into a new instance. Equals compares them as
' plain strings.
Option Explicit On
Option Strict On


Namespace Address.Parameter
    ''' <summary>
    ''' 用紙排出トレイ係
    ''' inf_PDLJob_PrintCommon_OutputTrayInfoに対応
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class COutputTrayInfo

#Region "Membars"

        ''' <summary>
        ''' Unlike the flag in COriginalSize, this auto setting has no Boolean view and starts
        ''' empty, so Equals compares the raw text, and "True" and "true" differ.
        ''' </summary>
        Private myAuto As String = ""
        ''' <summary>
        ''' 自動検知
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>Auto</remarks>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        Private myOutputTrayID As String = ""
        '''<summary>
        ''' 排出トレイ(コード)
        '''</summary>
        Public Property OutputTrayID() As String
            Get
                Return myOutputTrayID
            End Get
            Set(ByVal Value As String)
                myOutputTrayID = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Sets no values beyond the empty field initializers; this class has no SetDefault.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As COutputTrayInfo
            Dim objInf As New COutputTrayInfo
            With objInf
                .AutoInfo = AutoInfo
                .OutputTrayID = OutputTrayID
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayInfo) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison. objInfo must not be Nothing, since its
                ' members are read directly, and this instance's values must not be Nothing
                ' either.
                If Not Me.AutoInfo.Equals(.AutoInfo) Then Return False
                If Not Me.OutputTrayID.Equals(.OutputTrayID) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
