' Holds the image area settings as three text values and one erase settings object. Copy gives a
' new instance whose erase object comes from that object's own Copy, while the texts are taken as
' they are. Equals checks the four values in a fixed order and stops at the first mismatch.
Namespace AdminSetting.Permanent
    ''' <summary>イメージエリアの設定情報を表すクラス </summary>
    ''' <remarks></remarks>
    Public Class CScannerImageArea

#Region "Field"
        ''' <summary>ブック外枠消し(a3-ocr-255) </summary>
        Private myAutoOuterErase As String = ""
        ''' <summary>四隅消し設定情報 </summary>
        Private myAutoErase As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CAutoErase
        ''' <summary>原稿の方向を自動判別する前で分割コピーする検出枚数 </summary>
        Private myRepeatAdjust As String = ""
        ''' <summary>ADF外枠消し </summary>
        Private myAdfOuterErase As String = ""
#End Region

#Region "Property"
        ''' <summary>ブック外枠消し(オン、オフ)を設定、取得します</summary>
        ''' <value>string</value>
        ''' <returns>string</returns>
        Public Property AutoOuterErase() As String
            Set(ByVal Value As String)
                myAutoOuterErase = Value
            End Set
            Get
                Return myAutoOuterErase
            End Get
        End Property

        ''' <summary>四隅消し設定情報を設定、取得します</summary>
        ''' <value>CAutoErase</value>
        ''' <returns>CAutoErase</returns>
        ''' <remarks></remarks>
        Public Property AutoErase() As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CAutoErase
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CAutoErase)
                myAutoErase = Value
            End Set
            Get
                Return myAutoErase
            End Get
        End Property
        ''' <summary>原稿の方向を自動判別する前で分割コピーする検出枚数を設定、取得します</summary>
        ''' <value>String（オン、オフ、枚数）</value>
        ''' <returns> String </returns>
        ''' <remarks></remarks>
        Public Property RepeatAdjust() As String
            Set(ByVal Value As String)
                myRepeatAdjust = Value
            End Set
            Get
                Return myRepeatAdjust
            End Get
        End Property
        ''' <summary>ADF外枠消しを設定、取得します</summary>
        ''' <value>String（オン、オフ、枚数）</value>
        ''' <returns>String（オン、オフ、枚数）</returns>
        ''' <remarks></remarks>
        Public Property AdfOuterErase() As String
            Set(ByVal Value As String)
                myAdfOuterErase = Value
            End Set
            Get
                Return myAdfOuterErase
            End Get
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary> コンストラクタ </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region


#Region "Copy,Equals"
        ''' <summary>
        ''' このオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScannerImageArea
            ' The new instance builds its own erase object in its constructor, and the AutoErase
            ' assignment below then replaces it with a copy of this one.
            Dim objNew As New CScannerImageArea

            With objNew
                .AutoOuterErase = AutoOuterErase
                ' Copied rather than assigned so that changing the copy's erase settings does not
                ' reach this instance; the strings need no copy because .NET strings are
                ' immutable.
                .AutoErase = AutoErase.Copy
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' obj と現在のオブジェクトが等しいかどうかを確認します。 
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> 指定された Object が現在の Object と等しい場合は true、それ以外の場合は false </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' objInfo is read without a Nothing check, so it must be an instance.
            With objInfo
                'AutoOuterErase
                If AutoOuterErase.Equals(.AutoOuterErase) = False Then
                    Return False
                End If
                'AutoErase
                If AutoErase.Equals(.AutoErase) = False Then
                    Return False
                End If
                'RepeatAdjust
                If RepeatAdjust.Equals(.RepeatAdjust) = False Then
                    Return False
                End If
                'AdfOuterErase
                If AdfOuterErase.Equals(.AdfOuterErase) = False Then
                    Return False
                End If
            End With
            ' Reached only when all four values matched.
            Return True
        End Function
#End Region

    End Class
End Namespace
