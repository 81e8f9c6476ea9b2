' Describes a WSDL entry as an Enable text plus a major/minor version pair, all stored as strings
' for XML serialization. Each class offers Copy, which builds a new object with the same values.
' Each also offers an Equals overload that compares the string fields ordinally. CWsdl delegates
' its version part to CWsdlVersion for both operations.
Option Strict On
Option Explicit On


Namespace Version

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Version")> _
    Public Class CWsdl
        ''' <summary>
        ''' Empty-string defaults let Equals call String.Equals on the fields of a freshly built
        ''' object without a Nothing check.
        ''' </summary>
        Private myEnable As String = ""
        Private myVersion As New CWsdlVersion()

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                myVersion = Value
            End Set
        End Property

        '+----------------------------------------------------------------------+
        '| Process                                                              |
        '+----------------------------------------------------------------------+
        Public Function Copy() As CWsdl
            '----------------------------------------------------------------------------------
            ' <<  メソッド機能説明  >>
            '    機能   :    クラス内のデータをディープコピーする
            '    引数   :    [IN]    なし
            '                [OUT]   CWsdl クラス(ディープコピー)
            '                [IN,OUT]なし
            '    戻り値 :    
            '    機能説明:    
            '----------------------------------------------------------------------------------

            Dim RetVal As New CWsdl
            RetVal.Enable = myEnable
            ' Strings are immutable, so sharing Enable is enough; only the version object needs
            ' its own copy.
            RetVal.Version = myVersion.Copy

            Return RetVal

        End Function

        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean

            ' The comparison is ordinal and case-sensitive, so "True" and "true" differ. A Nothing
            ' Enable on the other side yields False, while a Nothing objInfo throws.
            If myEnable.Equals(objInfo.Enable) = False Then Return False

            If myVersion.Equals(objInfo.Version) = False Then Return False

            Return True

        End Function
    End Class


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Version")> _
  Public Class CWsdlVersion

        ''' <summary>
        ''' Stored as plain strings, so whatever text is deserialized is kept without any numeric
        ''' check.
        ''' </summary>
        Private myMajor As String = ""
        Private myMinor As String = ""

        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property

        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        '+----------------------------------------------------------------------+
        '| Process                                                              |
        '+----------------------------------------------------------------------+
        Public Function Copy() As CWsdlVersion
            '----------------------------------------------------------------------------------
            ' <<  メソッド機能説明  >>
            '    機能   :    クラス内のデータをディープコピーする
            '    引数   :    [IN]    なし
            '                [OUT]   CWsdlVersion クラス(ディープコピー)
            '                [IN,OUT]なし
            '    戻り値 :    
            '    機能説明:    
            '----------------------------------------------------------------------------------

            Dim RetVal As New CWsdlVersion
            RetVal.Major = myMajor
            RetVal.Minor = myMinor

            Return RetVal

        End Function

        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            ' Versions compare as text, not as numbers, so a Major of "1" and one of "01" are
            ' unequal.
            If myMajor.Equals(objInfo.Major) = False Then Return False

            If myMinor.Equals(objInfo.Minor) = False Then Return False

            Return True

        End Function
    End Class

End Namespace
