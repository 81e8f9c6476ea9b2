' Holds nine function-use settings (copy, scan, fax send, box, print, print send, color print,
' BwPrint and color send), each stored once as a string that XmlSerializer writes. Every setting
' has two XmlIgnore views over the same field. One is an Is* Boolean through CUtil.FromOnOff and
' ToOnOff, and the other is a Whats* CEnumDefine.EnableType through CUtil.WhatsMyEnableType and
' ToEnableType, so writing any of the three forms changes what the others read. Copy, Equals and
' SetDefault each cover all nine strings, and CCommonMode relies on Copy and Equals for its nested
' setting.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common

Namespace UserAuth.Parameter

    ''' <summary>
    '''   CFunctionLimit Class.
    ''' </summary>
    ''' <remarks>
    ''' "機能制限"の設定内容を保持
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectEmPPh10.Device.UserAuth.Parameter")> _
    Public Class CFunctionLimit

#Region " Constructer & Destructor "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   共通設定登録画面用コンストラクタ
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' 共通設定登録画面用コンストラクタ
        End Sub

#End Region

#Region " Method "
        ''' <summary>
        ''' 自身のコピーを作成する
        ''' </summary>
        ''' <returns>コピーされたクラス</returns>
        Public Function Copy() As CFunctionLimit

            ' インスタンスを生成
            Dim mySelf As New CFunctionLimit

            ' インスタンス変数にコピー
            With mySelf

                ' Copies all nine strings, and because strings are immutable the new object shares
                ' no changeable state with this one.
                .EnableCopy = Me.EnableCopy
                .EnableScan = Me.EnableScan
                .EnableFaxSend = Me.EnableFaxSend
                .EnableBox = Me.EnableBox
                .EnablePrint = Me.EnablePrint
                .EnablePrintSend = Me.EnablePrintSend
                .EnableColorPrint = Me.EnableColorPrint
                .EnableBwPrint = Me.EnableBwPrint
                ' A setting added to this class has to be added here, in Equals and in SetDefault
                ' as well, or copies, comparisons and resets will leave it out.
                .EnableColorSend = Me.EnableColorSend

            End With

            ' 自身のコピーを返す
            Return mySelf

        End Function

        ''' <summary>
        ''' 値を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True 一致　False 不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CFunctionLimit) As Boolean

            ' objInfo must not be Nothing, because accessing its first property would raise
            ' NullReferenceException.
            Dim mySelf As CFunctionLimit = objInfo

            ' Each check is an ordinal, case-sensitive String.Equals, and the first differing
            ' setting returns False so the rest are skipped.
            If Not Me.EnableCopy.Equals(mySelf.EnableCopy) Then
                Return False
            End If
            If Not Me.EnableScan.Equals(mySelf.EnableScan) Then
                Return False
            End If
            If Not Me.EnableFaxSend.Equals(mySelf.EnableFaxSend) Then
                Return False
            End If
            If Not Me.EnableBox.Equals(mySelf.EnableBox) Then
                Return False
            End If
            If Not Me.EnablePrint.Equals(mySelf.EnablePrint) Then
                Return False
            End If
            If Not Me.EnablePrintSend.Equals(mySelf.EnablePrintSend) Then
                Return False
            End If
            If Not Me.EnableColorPrint.Equals(mySelf.EnableColorPrint) Then
                Return False
            End If
            If Not Me.EnableBwPrint.Equals(mySelf.EnableBwPrint) Then
                Return False
            End If
            ' Reaching the end means all nine strings matched exactly, so two newly constructed
            ' objects, all "On", compare equal.
            If Not Me.EnableColorSend.Equals(mySelf.EnableColorSend) Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' Sets all nine settings to "On", the same values as the field initializers, so a reset
        ''' object equals a newly constructed one.
        ''' </summary>
        Public Sub SetDefault()
            myEnableCopy = "On"
            myEnableScan = "On"
            myEnableFaxSend = "On"
            myEnableBox = "On"
            myEnablePrint = "On"
            myEnablePrintSend = "On"
            myEnableColorPrint = "On"
            myEnableBwPrint = "On"
            ' Writes the fields directly, so no CUtil conversion takes part in a reset.
            myEnableColorSend = "On"

        End Sub


#End Region

#Region " Property "

        ''' <summary>
        '''コピー機能の使用可否
        ''' </summary>
        Private myEnableCopy As String = "On"
        ''' <summary>
        ''' The string form is what XmlSerializer reads and writes, and the Is* and Whats* views
        ''' below convert to and from it.
        ''' </summary>
        Public Property EnableCopy() As String
            Get
                Return myEnableCopy
            End Get
            Set(ByVal value As String)
                myEnableCopy = value
            End Set
        End Property
        ''' <summary>
        ''' Like the others, this setting starts as "On", and an XML document that lacks this
        ''' element leaves that initializer value in place.
        ''' </summary>
        Private myEnableScan As String = "On"
        Public Property EnableScan() As String
            Get
                Return myEnableScan
            End Get
            Set(ByVal value As String)
                myEnableScan = value
            End Set
        End Property
        ''' <summary>
        '''ファックス機能の使用可否
        ''' </summary>
        Private myEnableFaxSend As String = "On"
        ''' <summary>
        ''' Nothing is stored as given, and Equals then raises NullReferenceException when it
        ''' reaches this setting on this instance.
        ''' </summary>
        Public Property EnableFaxSend() As String
            Get
                Return myEnableFaxSend
            End Get
            Set(ByVal value As String)
                myEnableFaxSend = value
            End Set
        End Property
        Private myEnableBox As String = "On"
        Public Property EnableBox() As String
            Get
                Return myEnableBox
            End Get
            Set(ByVal value As String)
                myEnableBox = value
            End Set
        End Property
        Private myEnablePrint As String = "On"
        ''' <summary>
        ''' No validation is done here, so whatever text is set is what the Is* and Whats* views
        ''' later convert.
        ''' </summary>
        Public Property EnablePrint() As String
            Get
                Return myEnablePrint
            End Get
            Set(ByVal value As String)
                myEnablePrint = value
            End Set
        End Property
        Private myEnablePrintSend As String = "On"
        Public Property EnablePrintSend() As String
            Get
                Return myEnablePrintSend
            End Get
            Set(ByVal value As String)
                myEnablePrintSend = value
            End Set
        End Property
        Private myEnableColorPrint As String = "On"
        Public Property EnableColorPrint() As String
            Get
                Return myEnableColorPrint
            End Get
            Set(ByVal value As String)
                myEnableColorPrint = value
            End Set
        End Property
        Private myEnableBwPrint As String = "On"
        Public Property EnableBwPrint() As String
            Get
                Return myEnableBwPrint
            End Get
            Set(ByVal value As String)
                myEnableBwPrint = value
            End Set
        End Property
        Private myEnableColorSend As String = "On"
        Public Property EnableColorSend() As String
            Get
                Return myEnableColorSend
            End Get
            Set(ByVal value As String)
                myEnableColorSend = value
            End Set
        End Property

        ''' <summary>
        '''コピー機能の使用可否
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableCopy() As Boolean
            Get
                ' Reads through CUtil.FromOnOff, so the Boolean depends only on the stored text
                ' and not on a separate flag.
                Return CUtil.FromOnOff(myEnableCopy)

            End Get
            Set(ByVal value As Boolean)
                ' Writing the Boolean replaces the stored text with the result of CUtil.ToOnOff,
                ' which also changes what WhatsEnableCopy reads.
                myEnableCopy = CUtil.ToOnOff(value)

            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps these Boolean views out of the XML, so each setting is written once, as
        ''' its string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableScan() As Boolean
            Get
                Return CUtil.FromOnOff(myEnableScan)

            End Get
            Set(ByVal value As Boolean)
                myEnableScan = CUtil.ToOnOff(value)

            End Set
        End Property
        ''' <summary>
        '''ファックス機能の使用可否
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableFaxSend() As Boolean
            Get
                Return CUtil.FromOnOff(myEnableFaxSend)

            End Get
            Set(ByVal value As Boolean)
                myEnableFaxSend = CUtil.ToOnOff(value)

            End Set
        End Property
        ''' <summary>
        ''' Follows the same pattern as the other Is* views, converting via CUtil over myEnableBox.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableBox() As Boolean
            Get
                Return CUtil.FromOnOff(myEnableBox)

            End Get
            Set(ByVal value As Boolean)
                myEnableBox = CUtil.ToOnOff(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnablePrint() As Boolean
            Get
                ' Reads myEnablePrint, not myEnablePrintSend, because the two print settings are
                ' independent fields.
                Return CUtil.FromOnOff(myEnablePrint)

            End Get
            Set(ByVal value As Boolean)
                myEnablePrint = CUtil.ToOnOff(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnablePrintSend() As Boolean
            Get
                Return CUtil.FromOnOff(myEnablePrintSend)

            End Get
            Set(ByVal value As Boolean)
                myEnablePrintSend = CUtil.ToOnOff(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnableColorPrint() As Boolean
            Get
                Return CUtil.FromOnOff(myEnableColorPrint)

            End Get
            Set(ByVal value As Boolean)
                myEnableColorPrint = CUtil.ToOnOff(value)

            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableBwPrint() As Boolean
            Get
                Return CUtil.FromOnOff(myEnableBwPrint)

            End Get
            Set(ByVal value As Boolean)
                myEnableBwPrint = CUtil.ToOnOff(value)

            End Set
        End Property
        ''' <summary>
        ''' Setting IsEnableColorSend and then reading WhatsEnableColorSend goes through both CUtil
        ''' conversions on the same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableColorSend() As Boolean
            Get
                Return CUtil.FromOnOff(myEnableColorSend)

            End Get
            Set(ByVal value As Boolean)
                myEnableColorSend = CUtil.ToOnOff(value)

            End Set
        End Property

#End Region

        ''' <summary>
        ''' Whats* views read the field through CUtil.WhatsMyEnableType, giving a
        ''' CEnumDefine.EnableType instead of a Boolean. They are XmlIgnore too, so only the string
        ''' is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property WhatsEnableCopy() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnableCopy)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                ' CUtil.ToEnableType turns the enum back into text for myEnableCopy, so
                ' IsEnableCopy and EnableCopy both see the change.
                myEnableCopy = CUtil.ToEnableType(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property WhatsEnableScan() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnableScan)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                myEnableScan = CUtil.ToEnableType(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property WhatsEnableFaxSend() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnableFaxSend)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                myEnableFaxSend = CUtil.ToEnableType(value)

            End Set
        End Property
        ''' <summary>
        ''' Box shares one field with EnableBox and IsEnableBox, so whichever of the three was
        ''' written last determines the value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property WhatsEnableBox() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnableBox)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                myEnableBox = CUtil.ToEnableType(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property WhatsEnablePrint() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnablePrint)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                myEnablePrint = CUtil.ToEnableType(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property WhatsEnablePrintSend() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnablePrintSend)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                myEnablePrintSend = CUtil.ToEnableType(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property WhatsEnableColorPrint() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnableColorPrint)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                myEnableColorPrint = CUtil.ToEnableType(value)

            End Set
        End Property
        ''' <summary>
        ''' For BwPrint, Copy, Equals and SetDefault act on myEnableBwPrint itself and never go
        ''' through these views.
        ''' </summary>
        <XmlIgnore()> _
        Public Property WhatsEnableBwPrint() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnableBwPrint)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                myEnableBwPrint = CUtil.ToEnableType(value)

            End Set
        End Property
        <XmlIgnore()> _
        Public Property WhatsEnableColorSend() As CEnumDefine.EnableType
            Get
                Return CUtil.WhatsMyEnableType(myEnableColorSend)

            End Get
            Set(ByVal value As CEnumDefine.EnableType)
                ' Writes text for the last setting and, like every Whats* setter, replaces the
                ' value that EnableColorSend serializes.
                myEnableColorSend = CUtil.ToEnableType(value)

            End Set
        End Property

    End Class

End Namespace
