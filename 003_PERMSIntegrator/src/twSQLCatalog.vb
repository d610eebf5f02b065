''' <summary>
''' Loads SQLCatalog.xml from the application folder once, in the constructor. GetSQLStatement then
''' fetches a statement's text by its Name attribute through GetSQLNode. All lookups use that single
''' loaded document.
''' </summary>
Public Class twSQLCatalog
    Private oDoc As System.Xml.XmlDocument

    Public Sub New()
        Try
            oDoc = New System.Xml.XmlDocument
            oDoc.Load(Application.StartupPath & "\SQLCatalog.xml")

        Catch ex As System.Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".New"
            End If
            Throw ex
        End Try
    End Sub
    Public Function GetSQLStatement(ByVal sSQLName As String) As String
        Try
            Dim xmlElem As System.Xml.XmlNode
            xmlElem = GetSQLNode(sSQLName)
            ' If no SQL element has the requested name, GetSQLNode returns Nothing and this line
            ' throws. The exception is then rethrown with this method's Source.
            xmlElem = xmlElem.SelectSingleNode("SQLText")
            Return xmlElem.InnerText()
        Catch ex As System.Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".GetSQLStatement"
            End If
            Throw ex
        End Try
    End Function
    Private Function GetSQLNode(ByVal sSQLName As String) As System.Xml.XmlNode
        Try
            Dim xmlNode As System.Xml.XmlNode

            ' The name is placed inside single quotes in the XPath, so a name containing an
            ' apostrophe produces an invalid expression.
            xmlNode = oDoc.SelectSingleNode("SQLCatalog/SQL[@Name='" & sSQLName & "']")
            Return xmlNode
        Catch ex As System.Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*" & TypeName(Me) & ".GetSQLNode"
            End If
            Throw ex
        End Try
    End Function

End Class
