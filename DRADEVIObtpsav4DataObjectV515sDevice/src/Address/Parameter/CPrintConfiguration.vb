' Bundles the print-common, finishing and text-print settings under the XML type name
' PrintConfiguration. Copy and Equals are fanned out to each part in that order. The constructor
' builds all three parts, which these methods and SetDefault rely on. SetDefault resets only the
' text-print part; print-common and finishing keep whatever values they hold.
#Region " Option, Import "

Option Explicit On
Option Strict On

#End Region

Namespace Address.Parameter
''' <summary>
''' CPrintConfiguration クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="PrintConfiguration")> _
Public Class CPrintConfiguration

#Region "定数"

#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' Created in the constructor and dereferenced by Copy and Equals, so assigning Nothing makes
    ''' both of them throw.
    ''' </summary>
    Private myPrintCommon As CPrintCommon
    Private myFinishing As CFinishing
    Private myTextPrintInfo As CTextPrintInfo

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintCommon() As CPrintCommon
        Get
            Return Me.myPrintCommon
        End Get
        Set(ByVal Value As CPrintCommon)
            Me.myPrintCommon = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Finishing() As CFinishing
        Get
            Return Me.myFinishing
        End Get
        Set(ByVal Value As CFinishing)
            Me.myFinishing = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TextPrintInfo() As CTextPrintInfo
        Get
            Return Me.myTextPrintInfo
        End Get
        Set(ByVal Value As CTextPrintInfo)
            Me.myTextPrintInfo = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' All three parts exist from construction on, so a new configuration can be copied and
        ' compared without Nothing checks.
        Me.myPrintCommon = New CPrintCommon
        Me.myFinishing = New CFinishing
        Me.myTextPrintInfo = New CTextPrintInfo
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPrintConfiguration
        ' Each part is given the result of that part's Copy, not the reference this object holds.
        Dim retInfo As New CPrintConfiguration

        With retInfo
            .PrintCommon = Me.PrintCommon.Copy
            .Finishing = Me.Finishing.Copy
            .TextPrintInfo = Me.TextPrintInfo.Copy
        End With

        Return retInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CPrintConfiguration) As Boolean
        ' objInfo must not be Nothing; the check stops at the first part whose Equals returns
        ' False.
        With objInfo
            '単体プロパティの比較
            If Not Me.PrintCommon.Equals(.PrintCommon) Then Return False
            If Not Me.Finishing.Equals(.Finishing) Then Return False
            If Not Me.TextPrintInfo.Equals(.TextPrintInfo) Then Return False

        End With

        Return True

    End Function

    ''' <summary>
    ''' デフォルト値を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDefault()
        ' Resets the text-print part in place; PrintCommon and Finishing are left as they are, so
        ' afterwards Equals against a new instance can still return False.
        Me.myTextPrintInfo.SetDefault()
    End Sub


#End Region

#Region "非表示"

#End Region

End Class
End Namespace
