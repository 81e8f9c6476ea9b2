' Groups the printer settings into one XML-serializable object. The general, PCL, PS and TIFF
' settings sit in explicit backing fields, next to USB print, the driver-password settings and the
' PswcDirectPrint string switch. Copy and Equals traverse the same seven members in the same
' order, with Copy delegating nested objects to their own Copy. IsPswcDirectPrint is an
' XML-ignored Boolean view over myPswcDirectPrint, so only the string is serialized. Option
' Compare Binary makes the string test in that view case-sensitive.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System
Imports System.Xml.Serialization

Imports Microsoft.VisualBasic

Namespace AdminSetting.Permanent

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プリント設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''  New() 2006/10/13 Created  for PSA Change Request 12551 Version7
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CPrintSetting


        ''' <summary>
        ''' 一般設定変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myGeneralSetting As New Parameter.CGeneralSetting

        ''' <summary>
        ''' 一般設定プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal value As Parameter.CGeneralSetting)
                ' The setter keeps the reference it is given, so an assigned object is shared with
                ' the caller; Copy instead assigns the results of the nested Copy calls.
                myGeneralSetting = value
            End Set
        End Property


        ''' <summary>
        ''' PCL設定変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myPclSetting As New Parameter.CPclSetting

        ''' <summary>
        ''' PCL設定プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal value As Parameter.CPclSetting)
                myPclSetting = value
            End Set
        End Property

        ''' <summary>
        ''' PS設定変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myPsSetting As New Parameter.CPsSetting

        ''' <summary>
        ''' PS設定プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal value As Parameter.CPsSetting)
                myPsSetting = value
            End Set
        End Property

        ''' <summary>
        ''' TIFF設定変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myTiffSetting As New Parameter.CTiffSetting

        ''' <summary>
        ''' TIFF設定プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal value As Parameter.CTiffSetting)
                myTiffSetting = value
            End Set
        End Property

        ''' <summary>
        ''' USB設定プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UsbPrint() As New Parameter.CUsbPrint

        ''' <summary>
        ''' Pswc Directプリント
        ''' </summary>
        ''' <remarks></remarks>
        Private myPswcDirectPrint As String = ""
        ''' <summary>
        ''' Pswc Directプリントプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal value As String)
                ' Stores any text as given; IsPswcDirectPrint only distinguishes the exact text
                ' Off from everything else.
                myPswcDirectPrint = value
            End Set
        End Property
#Region "ドライバーパスワード"
        ''' <summary>ドライバーパスワード関連設定</summary>
        ''' <remarks></remarks>
        Public Property DriverPasswordSetting() As New Parameter.CDriverPasswordSetting

#End Region

#Region " Copy "
        ''' <summary>
        ''' 複製を作る
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintSetting

            ' Each nested setting is duplicated through its own Copy, while PswcDirectPrint is a
            ' string and is assigned directly.
            Dim objInfo As New CPrintSetting

            With objInfo
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
                .UsbPrint = Me.UsbPrint.Copy
                .PswcDirectPrint = Me.PswcDirectPrint
                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy
            End With
            Return objInfo
        End Function
#End Region

#Region " Equal "
        '''--------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean

            ' objInfo must not be Nothing, and neither may any member on this side, because Equals
            ' is called on each; the first mismatch returns False. PswcDirectPrint compares
            ' ordinally, so Off and off are different values.
            With objInfo
                If Not (GeneralSetting.Equals(.GeneralSetting)) Then Return False
                If Not (PclSetting.Equals(.PclSetting)) Then Return False
                If Not (PsSetting.Equals(.PsSetting)) Then Return False
                If Not (TiffSetting.Equals(.TiffSetting)) Then Return False
                If Not (UsbPrint.Equals(.UsbPrint)) Then Return False
                If Not (PswcDirectPrint.Equals(.PswcDirectPrint)) Then Return False
                If Not (DriverPasswordSetting.Equals(.DriverPasswordSetting)) Then Return False
            End With

            Return True
        End Function
#End Region

#Region "Pswc Directプリント: 変数、property"

        <XmlIgnore()>
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text Off reads as False. The field's initial empty string,
                ' Nothing (which the VB = operator treats as empty) and text such as off all read
                ' as True. Example: a new instance returns True until the setter receives False,
                ' which stores Off.
                If myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical On or Off, replacing the initial empty string once the
                ' property has been set.
                If value = True Then
                    myPswcDirectPrint = "On"
                Else
                    myPswcDirectPrint = "Off"
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
