Imports System.Xml

Namespace Global.com.sap.bi.et.wad.WADServices

    Public Class WADsBIXDoc

        ''' <summary>
        ''' True when the text is a well-formed XML fragment; else False, with the parser's
        ''' message.
        ''' </summary>
        Public Shared Function isBIXMLSnippet(ByVal iText As String, ByRef eMessage As String) As Boolean
            Dim mySettings As New XmlReaderSettings
            mySettings.ConformanceLevel = ConformanceLevel.Fragment
            Try
                Using myReader As XmlReader = XmlReader.Create(New IO.StringReader(iText), mySettings)
                    While myReader.Read()
                    End While
                End Using
                Return True
            Catch ex As XmlException
                eMessage = ex.Message
                Return False
            End Try
        End Function

    End Class

End Namespace
