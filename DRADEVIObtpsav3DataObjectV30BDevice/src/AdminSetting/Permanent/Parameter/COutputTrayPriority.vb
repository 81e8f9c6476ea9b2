' Holds four output-tray priority values as text, one each for copy, print, fax and list print,
' for XML serialization. The constructor sets all four to an empty string, and Copy rebuilds an
' instance from the four properties. Equals compares them in the order copy, print, fax, list
' print, stopping at the first difference. The copy value is exposed as CopyInfo, since a property
' named Copy could not sit beside the Copy method in one class; CopyInfo is also the name
' XmlSerializer writes for it.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' 出力トレイ優先順位パラメータクラス
    ''' </summary>
    ''' <remarks></remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COutputTrayPriority

#Region "フィールド定義"
        ' --- <Copy> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ' * メンバーフィールド(1) :  Private myCopy As String(コピー)
        ' *******************************************************************************************
        ' --- </Copy> ---
        Private myCopy As String

        ' --- <Print> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ' * メンバーフィールド(2) :  Private myPrint As String (プリント)
        ' *******************************************************************************************
        ' --- </Print> ---
        Private myPrint As String

        ' --- <Fax> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ' * メンバーフィールド(2) :  Private myFax As String (PC-Fax )
        ' *******************************************************************************************
        ' --- </Fax> ---
        Private myFax As String

        ' --- <PrintList> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ' * メンバーフィールド(3) :  Private myPrintList As String (リストプリント)
        ' *******************************************************************************************
        ' --- </Fax> ---
        Private myPrintList As String
#End Region

#Region "プロパティ定義"
        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名   :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ' * プロパティ名   :  public CopyInfo
        ' * [機能]     :  コピーの優先順位
        ' * [備考]     :  なし
        ' *******************************************************************************************
        ' --- </HP> ---
        Public Property CopyInfo() As String
            Set(ByVal Value As String)
                ' Stored without any check; the priority text is not parsed or range-checked
                ' anywhere in this class.
                Me.myCopy = Value
            End Set
            Get
                ' Returns the stored text as is, so the constructor's empty string comes back
                ' until a value is set.
                Return Me.myCopy
            End Get
        End Property

        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名   :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ' * プロパティ名   :  public Print
        ' * [機能]     :  プリントの優先順位
        ' * [備考]     :  なし
        ' *******************************************************************************************
        ' --- </HP> ---
        Public Property Print() As String
            Set(ByVal Value As String)
                ' As with CopyInfo, any text including Nothing is accepted; a Nothing value here
                ' makes Equals on this instance throw.
                Me.myPrint = Value
            End Set
            Get
                Return Me.myPrint
            End Get
        End Property

        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名   :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ' * プロパティ名   :  public Fax
        ' * [機能]     :  PC-FAXの優先順位
        ' * [備考]     :  なし
        ' *******************************************************************************************
        ' --- </HP> ---
        Public Property Fax() As String
            Set(ByVal Value As String)
                ' Same plain storage as the other priorities; Copy and Equals handle it third of
                ' the four.
                Me.myFax = Value
            End Set
            Get
                Return Me.myFax
            End Get
        End Property

        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名   :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        ' * プロパティ名   :  public PrintList
        ' * [機能]     :  リストプリントの優先順位
        ' * [備考]     :  なし
        ' *******************************************************************************************
        ' --- </HP> ---
        Public Property PrintList() As String
            Set(ByVal Value As String)
                Me.myPrintList = Value
            End Set
            Get
                ' Returned as stored, so the empty string from the constructor comes back until a
                ' value is set.
                Return Me.myPrintList
            End Get
        End Property
#End Region
#Region "コンストラクター"
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor like this one to create the
        ''' object before it sets properties from the XML.
        ''' </summary>
        Public Sub New()
            ' Empty strings instead of Nothing let Equals call String.Equals on a fresh object's
            ' fields without a Nothing check.
            Me.myCopy = ""
            Me.myPrint = ""
            Me.myFax = ""
            Me.myPrintList = ""
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As COutputTrayPriority
            ' The new instance's empty defaults are all replaced below, so the result depends only
            ' on this object's four values.
            Dim objInfo As New COutputTrayPriority
            With objInfo
                ' CopyInfo carries the copy-job priority and is copied by property like the rest.
                ' Because strings are immutable, no later change is shared between the two
                ' objects.
                .CopyInfo = Me.CopyInfo
                .Print = Me.Print
                .Fax = Me.Fax
                .PrintList = Me.PrintList
            End With
            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"
        ' -------------------------------------------------------------------
        ' 　機能：COutputTrayPriority の値が等しいかどうかを判断します。
        ' 　引数：[In] objInfo：対象となる値
        ' 　戻値：等しい場合、true
        ' -------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As COutputTrayPriority) As Boolean
            ' objInfo must not be Nothing, because its properties are read directly. All four
            ' comparisons are ordinal and case-sensitive.
            With objInfo
                If Not Me.CopyInfo.Equals(.CopyInfo) Then
                    Return False
                End If
                If Not Me.Print.Equals(.Print) Then
                    Return False
                End If
                If Not Me.Fax.Equals(.Fax) Then
                    Return False
                End If
                ' Checked last, so it decides the result only when the other three already match.
                If Not Me.PrintList.Equals(.PrintList) Then
                    Return False
                End If
            End With
            ' Reached only when all four priority texts are equal.
            Return True
        End Function
#End Region
    End Class
End Namespace
