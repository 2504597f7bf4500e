' Keeps a product version string in an XML file under \Windows\. WriteVersion replaces the file
' with one Id element holding the value in its product attribute. GetVersion seeds the file with
' gvSerialDemo when it is missing, and otherwise reads the value back. GetFileName returns the
' same path.
Imports System.IO
Imports System.Xml

Public Class Setting
    Private Shared filename As String = "dbm.xml"
    Public Shared Sub WriteVersion(ByVal MyVersion As String)
        Dim Idx As XmlTextWriter = Nothing
        Idx = New XmlTextWriter("\Windows\" + filename, Nothing)
        Idx.Formatting = Formatting.Indented

        Idx.WriteStartDocument()
        Idx.WriteStartElement("Id")
        Idx.WriteAttributeString("product", MyVersion)
        Idx.WriteEndElement()
        Idx.WriteEndDocument()

        Idx.Flush()
        Idx.Close()

    End Sub

    Public Shared Function GetVersion() As String
        If Not File.Exists("\Windows\" + filename) Then
            WriteVersion(gvSerialDemo)
            GetVersion = gvSerialDemo
        Else
            Dim Idx As XmlTextReader = Nothing

            Try
                Idx = New XmlTextReader("\Windows\" + filename)

                Idx.WhitespaceHandling = WhitespaceHandling.None 'do not return whitespace nodes
                While Idx.Read
                    Select Case Idx.Name
                        Case "Id"
                            ' The attribute is taken by position, which matches the single product
                            ' attribute that WriteVersion writes. With several Id elements the
                            ' last one wins, and with none the result stays Nothing.
                            GetVersion = Idx.GetAttribute(0)
                    End Select
                End While
            Finally
                ' Cleanup the streams used.
                If Not Idx Is Nothing Then
                    Idx.Close()
                End If
            End Try
        End If
    End Function

    Public Shared Function GetFileName() As String
        GetFileName = "\Windows\" + filename
    End Function
End Class
