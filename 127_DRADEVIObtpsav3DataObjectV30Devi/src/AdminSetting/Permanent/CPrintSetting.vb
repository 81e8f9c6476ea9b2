' Groups the permanent print settings into four Parameter sub-objects, each exposed as a
' read/write property for XmlSerializer. Copy fills a new instance with each sub-object's own Copy
' result. Equals checks GeneralSetting, PclSetting, PsSetting and TiffSetting in that order and
' stops at the first that reports a difference. Neither method copies or compares anything beyond
' these four properties.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CPrintSetting

        ''' <summary>
        ''' Initialized with new instances, so each property holds an object before any setter or
        ''' deserialization runs.
        ''' </summary>
        Private myGeneralSetting As New Parameter.CGeneralSetting()

        Private myPclSetting As New Parameter.CPclSetting()

        Private myPsSetting As New Parameter.CPsSetting()

        Private myTiffSetting As New Parameter.CTiffSetting()

        ''' <summary>
        ''' The getter returns the stored reference, so editing the returned object edits this
        ''' setting. The setter accepts Nothing without a check, which later makes Copy and Equals
        ''' throw NullReferenceException when they reach this property.
        ''' </summary>
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal value As Parameter.CGeneralSetting)
                myGeneralSetting = value
            End Set
        End Property

        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal value As Parameter.CPclSetting)
                myPclSetting = value
            End Set
        End Property

        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal value As Parameter.CPsSetting)
                myPsSetting = value
            End Set
        End Property

        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal value As Parameter.CTiffSetting)
                myTiffSetting = value
            End Set
        End Property

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトのコピー
        '引数:
        '   内容
        '   入力：なし
        '   出力：オブジェクト
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Function Copy() As CPrintSetting
            Dim objInfo As New CPrintSetting()
            With objInfo
                .GeneralSetting = Me.GeneralSetting.Copy()
                .PclSetting = Me.PclSetting.Copy()
                .PsSetting = Me.PsSetting.Copy()
                .TiffSetting = Me.TiffSetting.Copy()
            End With
            Return objInfo
        End Function

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトの比較
        '引数:
        '   内容
        '   objInfo  比較先のオブジェクト
        '   入力：
        '   出力：True / False
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' objInfo must not be Nothing; the comparison hands each step to the sub-object's own
            ' Equals, so those types decide what counts as equal.
            With objInfo
                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then
                    Return False
                End If

                If Not Me.PclSetting.Equals(.PclSetting) Then
                    Return False
                End If

                If Not Me.PsSetting.Equals(.PsSetting) Then
                    Return False
                End If

                If Not Me.TiffSetting.Equals(.TiffSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
