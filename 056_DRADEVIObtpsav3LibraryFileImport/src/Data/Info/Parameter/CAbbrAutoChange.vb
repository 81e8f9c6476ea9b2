' Holds five on/off options for automatic changes to ABBR entries: fixing the item length,
' extracting Email, cutting Fax, and two item-matching options. Unlike the request-item classes,
' its SetV3DataObject takes a v2 result rather than a request, which is what
' CResult.SetV3DataObject passes to it. Copy and SetV3DataObject each copy all five Booleans field
' for field.
Namespace Data.Info.Parameter
    Public Class CAbbrAutoChange
#Region "内部変数"

        ''' <summary>
        ''' All five fields start False, so a new object has every automatic change switched off.
        ''' </summary>
        Private myNameMaxLength As Boolean
        Private myEmailExtraction As Boolean
        Private myFaxCut As Boolean
        Private myOption1 As Boolean
        Private myOption2 As Boolean

#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' 項目文字数修正
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NameMaxLength() As Boolean
            Get
                Return myNameMaxLength
            End Get
            Set(ByVal value As Boolean)
                myNameMaxLength = value
            End Set
        End Property

        ''' <summary>
        ''' Email抽出
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EmailExtraction() As Boolean
            Get
                Return myEmailExtraction
            End Get
            Set(ByVal value As Boolean)
                myEmailExtraction = value
            End Set
        End Property

        ''' <summary>
        ''' Fax抽出
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FaxCut() As Boolean
            Get
                Return myFaxCut
            End Get
            Set(ByVal value As Boolean)
                myFaxCut = value
            End Set
        End Property

        ''' <summary>
        ''' 項目マッチング　1
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Option1() As Boolean
            Get
                Return myOption1
            End Get
            Set(ByVal value As Boolean)
                myOption1 = value
            End Set
        End Property

        ''' <summary>
        ''' 項目マッチング　2
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Option2() As Boolean
            Get
                Return myOption2
            End Get
            Set(ByVal value As Boolean)
                myOption2 = value
            End Set
        End Property

#End Region

#Region "内部プロパティコピー"
        ''' <summary>
        ''' CAbbrAutoChangeオブジェクトのコピーを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Copy() As CAbbrAutoChange

            Dim c As New CAbbrAutoChange

            ' The class holds only Booleans, so the copy shares nothing with the original; a
            ' member of a reference type would need its own copying here.
            With c
                .NameMaxLength = NameMaxLength
                .EmailExtraction = EmailExtraction
                .FaxCut = FaxCut
                .Option1 = Option1
                .Option2 = Option2
            End With

            Return c

        End Function

#End Region

#Region "V3オブジェクト用処理"
        ''' <summary>
        ''' Reads objResult.AbbrAutoChange; objResult and that member must both be non-Nothing, or
        ''' the first property read throws.
        ''' </summary>
        Friend Sub SetV3DataObject(ByVal objResult As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult)

            Dim data As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter.CAbbrAutoChange = _
                objResult.AbbrAutoChange

            ' Assigns through the properties in the same order as Copy, so both methods set the
            ' same five members.
            Me.NameMaxLength = data.NameMaxLength
            Me.EmailExtraction = data.EmailExtraction
            Me.FaxCut = data.FaxCut
            Me.Option1 = data.Option1
            Me.Option2 = data.Option2

            data = Nothing

        End Sub

#End Region

    End Class
End Namespace
