' Holds two text settings, one for the platen and one for the ADF, as an XML-serializable value
' object. The parameterless constructor starts both at empty text, Copy builds a separate instance
' with the same values, and Equals compares the two values with ordinal text comparison.
' XmlSerializer uses the public property names as element names, so renaming a property changes
' the XML shape.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 自動倍率選択クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAmsSelect
        ''' <summary>
        ''' 原稿台
        ''' </summary>
        ''' <remarks></remarks>
        Dim myPlaten As String
        Public Property Platen() As String
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As String)
                myPlaten = Value
            End Set
        End Property

        ''' <summary>
        ''' ADF
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAdf As String
        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal Value As String)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期値
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting at empty rather than Nothing lets Equals call String.Equals on both values
            ' without a null check. XmlSerializer also keeps these defaults for any element absent
            ' from the input.
            myPlaten = ""
            myAdf = ""
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAmsSelect
            Dim objInfo As New CAmsSelect()
            With objInfo
                ' Strings are immutable, so sharing the same string reference still gives an
                ' independent copy.
                .Platen = Platen
                .Adf = Adf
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
        Public Function [Equals](ByVal objInfo As CAmsSelect) As Boolean
            With objInfo
                ' objInfo must not be Nothing, because reading .Platen on it throws
                ' NullReferenceException. String.Equals is case-sensitive, so "abc" and "ABC" make
                ' the result False.
                If Me.Platen.Equals(.Platen) = False Then
                    Return (False)
                End If
                If Me.Adf.Equals(.Adf) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

    End Class

End Namespace
