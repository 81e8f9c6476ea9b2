Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Resolution Capacility Setting of PermanentDataSet for Scan Management
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CResolutionCapability
        ''' <summary>
        ''' Each capability is stored as the text "True" or "False" so it serializes as plain text.
        ''' The Is* properties convert it to and from Boolean.
        ''' </summary>
        Private myResol200_100 As String           ' <global Resolution implementation>
        Private myResol200_200 As String
        Private myResol400_400 As String
        Private myResol600_600 As String          ' <global Resolution implementation>

        Public Property Resol200_100() As String
            Get
                Return Me.myResol200_100
            End Get
            Set(ByVal value As String)
                Me.myResol200_100 = value
            End Set
        End Property

        Public Property Resol200_200() As String
            Get
                Return Me.myResol200_200
            End Get
            Set(ByVal value As String)
                Me.myResol200_200 = value
            End Set
        End Property

        Public Property Resol400_400() As String
            Get
                Return Me.myResol400_400
            End Get
            Set(ByVal value As String)
                Me.myResol400_400 = value
            End Set
        End Property

        Public Property Resol600_600() As String
            Get
                Return Me.myResol600_600
            End Get
            Set(ByVal value As String)
                Me.myResol600_600 = value
            End Set
        End Property

        ' <summary>
        ' コンストラクタ
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' By default 200x100 and 200x200 are supported, and 400x400 and 600x600 are not.
            Me.myResol200_100 = "True"
            Me.myResol200_200 = "True"
            Me.myResol400_400 = "False"
            Me.myResol600_600 = "False"
        End Sub

        ' <summary>
        ' このインスタンスを新しいインスタンスにコピーする
        ' </summary>
        ' <returns>コピーされたインスタンス</returns>
        ' <remarks></remarks>
        Public Function Copy() As CResolutionCapability
            ' Copies four string references. Strings are immutable, so the copy is independent.
            Dim objNew As New CResolutionCapability
            With objNew
                .Resol200_100 = Me.Resol200_100
                .Resol200_200 = Me.Resol200_200
                .Resol400_400 = Me.Resol400_400
                .Resol600_600 = Me.Resol600_600
            End With
            Return objNew
        End Function

        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : 自インスタンスと自引数中のインスタンスの一致を比較します。
        '-----------------------------------------------------------------------
        ' Argument: 比較対象インスタンス
        ' Return  : True=一致　False=不一致
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CResolutionCapability) As Boolean
            ' All four flags are compared as text, ordinal and case-sensitive. "True" and "true"
            ' therefore differ even though CBool reads both as True. objInfo must not be Nothing.
            With objInfo
                ' <global Resolution implementation> START
                If (Not Me.Resol200_100.Equals(.Resol200_100)) Then Return False
                ' <global Resolution implementation> END
                If (Not Me.Resol200_200.Equals(.Resol200_200)) Then Return False
                If (Not Me.Resol400_400.Equals(.Resol400_400)) Then Return False
                ' <global Resolution implementation> START
                If (Not Me.Resol600_600.Equals(.Resol600_600)) Then Return False
                ' <global Resolution implementation> END
            End With

            Return True
        End Function

        ' <summary>
        ' 200dpi×100dpi のサポート状態を示すブール値を取得または設定します。
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsResol200_100() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case. A value such as "On" or "Off" is
                ' not a Boolean and throws InvalidCastException.
                Return CBool(Me.myResol200_100)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes back "True" or "False", the same form the constructor uses.
                Me.myResol200_100 = CStr(value)
            End Set
        End Property

        ' <summary>
        ' 200dpi×200dpi のサポート状態を示すブール値を取得または設定します。
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsResol200_200() As Boolean
            Get
                Return CBool(Me.myResol200_200)
            End Get
            Set(ByVal value As Boolean)
                Me.myResol200_200 = CStr(value)
            End Set
        End Property

        ' <summary>
        ' 400dpi×400dpi のサポート状態を示すブール値を取得または設定します。
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsResol400_400() As Boolean
            Get
                Return CBool(Me.myResol400_400)
            End Get
            Set(ByVal value As Boolean)
                Me.myResol400_400 = CStr(value)
            End Set
        End Property

        ' <summary>
        ' 600dpi×600dpi のサポート状態を示すブール値を取得または設定します。
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsResol600_600() As Boolean
            Get
                Return CBool(Me.myResol600_600)
            End Get
            Set(ByVal value As Boolean)
                Me.myResol600_600 = CStr(value)
            End Set
        End Property

    End Class
  
End Namespace
