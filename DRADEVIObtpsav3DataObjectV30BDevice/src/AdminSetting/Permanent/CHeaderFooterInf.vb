' Wraps the header/footer stamp list as a serializable setting object. Its Copy and Equals simply
' delegate to the list's own Copy and Equals.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Unlike the neighbouring classes, this type's XML namespace ends in ".Parameter". Serialized
    ''' output for it is qualified with that namespace, and changing it would change the XML that
    ''' existing readers expect.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
        Public Class CHeaderFooterInf

#Region "プロパティ"
        ''' <summary>
        ''' Created at construction, so HeaderFooterStampList is non-Nothing until a caller assigns
        ''' Nothing. Copy and Equals do not guard against Nothing.
        ''' </summary>
        Private myHeaderFooterStampList As New Parameter.CHeaderFooterStampList
#Region "HeaderFooterStampList"
        ''' <summary>
        ''' ヘッダー／フッタースタンプリスト情報
        ''' </summary>
        ''' <value>ヘッダー／フッタースタンプリスト情報[CHeaderFooterStampList]</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
            Get
                Return Me.myHeaderFooterStampList
            End Get
            Set(ByVal value As Parameter.CHeaderFooterStampList)
                Me.myHeaderFooterStampList = value
            End Set
        End Property
#End Region
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
#Region "New()"
        Sub New()
        End Sub
#End Region
#End Region

#Region "public function"
#Region "Copy"
        ''' <summary>
        ''' 情報をコピーします
        ''' </summary>
        ''' <returns>ヘッダー／フッタースタンプリスト([CHeaderFooterInf])</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHeaderFooterInf

            Dim objInfo_new As New CHeaderFooterInf

            With objInfo_new
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            End With

            Return objInfo_new
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' ヘッダー／フッタースタンプリストの値を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致/False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean

            With objInfo
                ' objInfo must not be Nothing, because its list is read without a check. The
                ' result is the list's own Equals result.
                If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class
End Namespace
