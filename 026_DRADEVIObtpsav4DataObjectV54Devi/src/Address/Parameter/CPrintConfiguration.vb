' Combines the common print settings, finishing settings and text-print settings into one object
' serialized as PrintConfiguration. Copy and Equals each handle all three parts by delegating to
' that part's own method. SetDefault touches only the text-print part.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="PrintConfiguration")> Public Class CPrintConfiguration
        Private myPrintCommon As CPrintCommon
        Private myFinishing As CFinishing
        Private myTextPrintInfo As CTextPrintInfo

        '********************Parameter Start******************************
        ''' <summary>ʂ̈󎚃ݒ</summary>
        ''' <remarks>PrintCommon.PaperSource,PrintCommon.OutputTrayInfo,PrintCommon.Sortіget/set</remarks>
        Public Property PrintCommon() As CPrintCommon
            Get
                Return Me.myPrintCommon
            End Get
            Set(ByVal Value As CPrintCommon)
                Me.myPrintCommon = Value
            End Set
        End Property

        ''' <summary>ݒֈ󎚂</summary>
        ''' <remarks>Staple,FoldPress,Punch,Repeatю擾Ambdhn∩slbg</remarks>
        Public Property Finishing() As CFinishing
            Get
                Return Me.myFinishing
            End Get
            Set(ByVal Value As CFinishing)
                Me.myFinishing = Value
            End Set
        End Property
        Public Property TextPrintInfo() As CTextPrintInfo 'Add OKM15368
            Get
                Return Me.myTextPrintInfo
            End Get
            Set(ByVal Value As CTextPrintInfo)
                Me.myTextPrintInfo = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            ' All three parts are created up front because Copy, Equals and SetDefault call into
            ' them without null checks.
            Me.myPrintCommon = New CPrintCommon
            Me.myFinishing = New CFinishing
            Me.myTextPrintInfo = New CTextPrintInfo

        End Sub

        Public Function Copy() As CPrintConfiguration
            Dim objInfo As New CPrintConfiguration  'Return Value

            With objInfo
                ' Each part is copied through its own Copy. Assigning the properties directly
                ' would leave the copy sharing part objects with this one.
                .PrintCommon = Me.PrintCommon.Copy
                .Finishing = Me.Finishing.Copy
                'Add Start OKM15368
                .TextPrintInfo = Me.TextPrintInfo.Copy
                'Add End OKM15368
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CPrintConfiguration) As Boolean
            Dim tmpPrintConfiguration As CPrintConfiguration = objInfo 'ʂ 

            ' Parts are compared in the same order they are copied. The first unequal part returns
            ' False, so later parts are not compared.
            If Me.PrintCommon.Equals(tmpPrintConfiguration.PrintCommon) = False Then Return False
            If Me.Finishing.Equals(tmpPrintConfiguration.Finishing) = False Then Return False
            'Add Start OKM15368
            If Me.TextPrintInfo.Equals(tmpPrintConfiguration.TextPrintInfo) = False Then Return False
            'Add End OKM15368

            Return True
        End Function

        Sub SetDefault()
            ' Only TextPrintInfo is reset. PrintCommon and Finishing keep whatever values they
            ' already hold, and the TextPrintInfo instance itself is reused rather than replaced.
            Me.myTextPrintInfo.SetDefault()
        End Sub

    End Class
End Namespace
