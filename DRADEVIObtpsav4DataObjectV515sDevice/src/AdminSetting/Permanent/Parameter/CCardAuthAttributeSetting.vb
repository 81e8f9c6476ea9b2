' Aggregates five card setting objects, CSsfc, CLegicPid, CMifarePid, CHidIClass and
' CFelicaPrivate, each created with New at construction. Copy gives a new instance what each
' child's own Copy returns, and Equals calls each child's Equals in a fixed order and stops at the
' first False. Copy and Equals therefore behave as the child classes define, and a child property
' added later must be added to both methods.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' カード認証詳細設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCardAuthAttributeSetting

        ''' <summary>SSFC設定</summary>
        Private mySsfc As New CSsfc

        ''' <summary>LEGIC PID設定</summary>
        Private myLegicPid As New CLegicPid

        ''' <summary>MIFARE PID設定</summary>
        Private myMifarePid As New CMifarePid

        ''' <summary>HID i-Class設定</summary>
        ''' <remarks>HID i-Class / iClass SEとMiFareの認証方式は排他であるが、同一のセキュリティコードを
        ''' 用いて認証を行うため、1クラスに格納する
        ''' </remarks>
        Private myHidIClass As New CHidIClass

        ''' <summary>FeliCa Private設定</summary>
        Private myFelicaPrivate As New CFelicaPrivate


        ''' <summary>SSFC設定</summary>
        Public Property Ssfc() As CSsfc
            Get
                ' Returned as held; Copy and Equals both need it non-Nothing.
                Return mySsfc
            End Get
            Set(ByVal value As CSsfc)
                ' Stores the given object directly; Nothing must not be assigned since Copy and
                ' Equals call members on it.
                mySsfc = value
            End Set
        End Property

        ''' <summary>LEGIC PID設定</summary>
        Public Property LegicPid() As CLegicPid
            Get
                Return myLegicPid
            End Get
            Set(ByVal value As CLegicPid)
                myLegicPid = value
            End Set
        End Property

        ''' <summary>MIFARE PID設定</summary>
        Public Property MifarePid() As CMifarePid
            Get
                Return myMifarePid
            End Get
            Set(ByVal value As CMifarePid)
                myMifarePid = value
            End Set
        End Property

        ''' <summary>HID i-Class設定</summary>
        ''' <remarks>HID i-Class / iClass SEとMiFareの認証方式は排他であるが、同一のセキュリティコードを
        ''' 用いて認証を行うため、1クラスに格納する
        ''' </remarks>
        Public Property HidIClass() As CHidIClass
            Get
                ' A single CHidIClass holds the settings the remark describes, so no separate
                ' MIFARE security code field exists in this class.
                Return myHidIClass
            End Get
            Set(ByVal value As CHidIClass)
                myHidIClass = value
            End Set
        End Property

        ''' <summary>FeliCa Private設定</summary>
        Public Property FelicaPrivate() As CFelicaPrivate
            Get
                Return myFelicaPrivate
            End Get
            Set(ByVal value As CFelicaPrivate)
                myFelicaPrivate = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CCardAuthAttributeSetting
            ' The children created by New are all replaced below and never returned.
            Dim objInstance As New CCardAuthAttributeSetting
            With objInstance
                ' Each child is produced by its own class's Copy rather than shared.
                .Ssfc = Me.Ssfc.Copy
                .LegicPid = Me.LegicPid.Copy
                .MifarePid = Me.MifarePid.Copy
                .HidIClass = Me.HidIClass.Copy
                .FelicaPrivate = Me.FelicaPrivate.Copy
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean

            ' objInfo must not be Nothing; order is Ssfc, LegicPid, MifarePid, HidIClass,
            ' FelicaPrivate.
            With objInfo
                If Me.Ssfc.Equals(.Ssfc) = False Then
                    Return False
                ElseIf Me.LegicPid.Equals(.LegicPid) = False Then
                    Return False
                ElseIf Me.MifarePid.Equals(.MifarePid) = False Then
                    Return False
                ElseIf Me.HidIClass.Equals(.HidIClass) = False Then
                    Return False
                ElseIf Me.FelicaPrivate.Equals(.FelicaPrivate) = False Then
                    Return False
                End If
            End With

            ' Reached only when all five children compared equal.
            Return True
        End Function

    End Class
End Namespace
