' Holds a list of registered header and footer stamps as one part, created by the field
' initializer so it is never Nothing on a new instance. Copy and Equals hand the work to the
' list's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Footer情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CHeaderFooterInf

        'Header、Footer情報
        Private myHeaderFooterStampList As New CHeaderFooterStampList

        ''' <summary>
        ''' Registered Header/Footer Settings List（定型Header Footer設定リスト）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                ' Assigning to the property name supplies the return value, as Return would.
                HeaderFooterStampList = myHeaderFooterStampList
            End Get
            Set(ByVal value As CHeaderFooterStampList)
                myHeaderFooterStampList = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CHeaderFooterInf
            Dim objInfo As New CHeaderFooterInf
            With objInfo
                ' The list is copied through its own Copy instead of sharing the reference.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            End With
            Copy = objInfo

            objInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                ' A Nothing argument makes this line throw when its list is read.
                If Not Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) Then Return False
            End With
            objInfo = Nothing

            Equals = True
        End Function

    End Class
End Namespace
