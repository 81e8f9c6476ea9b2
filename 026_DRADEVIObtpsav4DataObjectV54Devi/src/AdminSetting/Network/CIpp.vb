' Holds IPP printer settings under the type name Ipp: an enable switch, the printer name, location
' and description text, a job-acceptance switch, an authentication block and two lists. The two
' switches are String fields filled from Boolean values, so they hold the text True or False.
' IsEnable and IsAcceptingJob convert between that text and Boolean, and XmlSerializer ignores
' them. Copy shares the strings and copies the authentication block and both lists through their
' own Copy methods. Equals compares all eight members in declaration order and stops at the first
' difference.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' IPP
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ipp")> _
        Public Class CIpp

        ''' <summary>PrinterUriList MAX</summary>
        Public Const PrinterUriList_MAX As Integer = 6

        ''' <summary>OperationList MAX</summary>
        Public Const OperationList_MAX As Integer = 6

        Private myEnable As String                  'IPP設定
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myPrinterName As String                  'プリンタ名
        Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property

        Private myLocation As String                  '場所
        Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property

        Private myInfo As String                  '説明
        Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        Private myAcceptingJob As String                  'ジョブ受入設定
        Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal Value As String)
                myAcceptingJob = Value
            End Set
        End Property

        Private myIppAuthentication As New CIppAuthentication           'IPP認証設定
        Property IppAuthentication() As CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal Value As CIppAuthentication)
                myIppAuthentication = Value
            End Set
        End Property

        Private myPrinterUriList As New CPrinterUriList
        Property PrinterUriList() As CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal Value As CPrinterUriList)
                myPrinterUriList = Value
            End Set
        End Property

        Private myOperationList As New COperationList
        Property OperationList() As COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal Value As COperationList)
                myOperationList = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Option Strict is not set in this file, so assigning the Boolean False to this String
            ' field stores the text False. The same happens for myAcceptingJob below.
            myEnable = False
            ' The text fields start empty rather than Nothing, so Equals can call String.Equals on
            ' them for a freshly built object.
            myPrinterName = ""
            myLocation = ""
            myInfo = ""
            myAcceptingJob = False
            myIppAuthentication = New CIppAuthentication
            myPrinterUriList = New CPrinterUriList
            myOperationList = New COperationList
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CIpp
            ' Every constructor default of the new instance is overwritten below, so none of them
            ' reaches the copy.
            Dim ret As New CIpp()

            With ret
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                .IppAuthentication = Me.IppAuthentication.Copy()
                .PrinterUriList = Me.PrinterUriList.Copy()
                .OperationList = Me.OperationList.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            With objInfo

                ' Enable is compared as text. A stored False and a stored 0 are therefore
                ' different here, even though both read as False through IsEnable.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.PrinterName.Equals(.PrinterName) Then
                    Return (False)
                End If
                If Not Me.Location.Equals(.Location) Then
                    Return (False)
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return (False)
                End If
                ' AcceptingJob is compared as text as well, so True and true differ here even
                ' though IsAcceptingJob reads both as True.
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then
                    Return (False)
                End If
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then
                    Return (False)
                End If
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then
                    Return (False)
                End If
                If Not Me.OperationList.Equals(.OperationList) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' IPP設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>IPP設定(bit)</value>
        ''' <returns>IPP設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading converts the text by VB's String-to-Boolean rules. True or False in any
                ' letter case works, and a numeric string gives False for zero and True otherwise.
                ' Any other text, including an empty string or Nothing, throws
                ' InvalidCastException.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writing converts the Boolean to the text True or False, which the getter parses
                ' back to the same value.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブ受入設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>ジョブ受入設定(bit)</value>
        ''' <returns>ジョブ受入設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Same conversion as IsEnable, applied to the job-acceptance text. A stored value
                ' such as Yes makes this getter throw instead of returning False.
                Return (myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                myAcceptingJob = value
            End Set
        End Property

    End Class

End Namespace
