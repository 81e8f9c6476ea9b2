' Groups four CReset objects, one each for copy, scan, fax and box, under one XML-serializable
' node. The constructor creates all four so none starts as Nothing. Copy and Equals then delegate
' to CReset.Copy and CReset.Equals for each member in a fixed order, so the depth of the copy and
' the meaning of equality come from CReset. The copy member is exposed as CopyInfo, because this
' class already has a method named Copy.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''自動リセットクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoReset
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating every member here is what lets Copy and Equals dereference them without
            ' checks. If a setter is given Nothing, that guarantee is gone and the next Copy or
            ' Equals throws NullReferenceException.
            myCopy = New CReset()
            myScan = New CReset()
            myFax = New CReset()
            myBox = New CReset()
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <remarks></remarks>
        Dim myCopy As CReset
        Public Property CopyInfo() As CReset
            Get
                Return myCopy
            End Get
            Set(ByVal Value As CReset)
                myCopy = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン
        ''' </summary>
        ''' <remarks></remarks>
        Dim myScan As CReset
        Public Property Scan() As CReset
            Get
                Return myScan
            End Get
            Set(ByVal Value As CReset)
                myScan = Value
            End Set
        End Property

        ''' <summary>
        ''' ファクス
        ''' </summary>
        ''' <remarks></remarks>
        Dim myFax As CReset
        Public Property Fax() As CReset
            Get
                Return myFax
            End Get
            Set(ByVal Value As CReset)
                myFax = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス
        ''' </summary>
        ''' <remarks></remarks>
        Dim myBox As CReset
        Public Property Box() As CReset
            Get
                Return myBox
            End Get
            Set(ByVal Value As CReset)
                myBox = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoReset
            Dim objInfo As New CAutoReset()
            With objInfo
                ' Each member goes through CReset.Copy instead of assigning the same reference, so
                ' whether anything is shared depends only on what CReset.Copy returns.
                .CopyInfo = CopyInfo.Copy()
                .Scan = Scan.Copy()
                .Fax = Fax.Copy()
                .Box = Me.Box.Copy()
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CAutoReset) As Boolean
            With objInfo
                ' Checks run in the order copy, scan, fax, box and return at the first mismatch.
                ' The result is True only when all four CReset.Equals calls return True.
                If Me.CopyInfo.Equals(.CopyInfo) = False Then
                    Return (False)
                End If
                If Me.Scan.Equals(.Scan) = False Then
                    Return (False)
                End If
                If Me.Fax.Equals(.Fax) = False Then
                    Return (False)
                End If
                If Me.Box.Equals(.Box) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

    End Class
End Namespace
