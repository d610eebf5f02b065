Imports System.Xml
''' <summary>
''' Reads and writes &lt;add key value&gt; entries under appSettings in a config file kept beside
''' the executable.
''' </summary>
Public Class twConfigHelper
    Private msConfigFile As String
    Private oDoc As XmlDocument = New XmlDocument()
    Private msKey As String = "<ENCRYPTION_KEY>"
    Private msIV As String = "<ENCRYPTION_IV>"


    Public Sub New(ByVal ConfigFile As String)
        ' The file name is resolved against the startup folder. Load throws if the file is missing
        ' or is not valid XML.
        msConfigFile = System.Windows.Forms.Application.StartupPath() + "\" + ConfigFile
        oDoc.Load(msConfigFile)
    End Sub

    Public Function ConfigSectionExists(ByVal SectionName As String) As Boolean
        ' Falls through to the default False when the section is absent.
        If Not oDoc.DocumentElement(SectionName) Is Nothing Then
            Return True
        Else

        End If
    End Function


    ''' <summary>
    ''' Creates the setting if it is missing and saves the whole document on every call.
    ''' </summary>
    Public Sub SetAppSetting(ByVal settingName As String, ByVal value As String, Optional ByVal encrypt As Boolean = False)
        Dim node As XmlNode = Nothing

        'GET THE SETTING NODE - CREATES IT IF NOT FOUND
        node = GetAppSettingNode(settingName, True)

        'IF ENCRYPTING, ENCRYPT THE VALUE
        If encrypt Then value = twStringCrypto.EncryptString(msIV, msKey, value)

        'SET THE VALUE IN THE CONFIG/PROFILE FILE AND SAVE
        node.Attributes("value").Value = value
        oDoc.Save(msConfigFile)
    End Sub

    Private Function AddAppSetting(ByVal SettingName As String) As XmlNode
        'GET THE APP SETTINGS SECTION
        Dim appSettingsNode As XmlNode = oDoc.DocumentElement("appSettings")

        'CREATE THE ATTRIBUTES BLANK
        Dim attributeKey As XmlAttribute = oDoc.CreateAttribute("key")
        Dim attributeValue As XmlAttribute = oDoc.CreateAttribute("value")
        'SET THE KEY TO THE PASSED IN NAME AND LEAVE THE VALUE EMPTY
        attributeKey.Value = SettingName
        ' A new setting starts with an empty value until the caller sets it.
        attributeValue.Value = ""

        'CREATE A NEW SETTING ELEMENT AND SET ITS ATTRIBUTES
        Dim n As XmlNode = oDoc.CreateElement("add")
        n.Attributes.Append(attributeKey)
        n.Attributes.Append(attributeValue)

        'ADD THE NEW NODE UNDER THE APPSETTINGS SECTION
        appSettingsNode.AppendChild(n)

        'RETURN THE NODE TO CALLER
        Return n

    End Function

    Private Function GetAppSettingNode(ByVal SettingName As String, Optional ByVal CreateIfNotFound As Boolean = True) As XmlNode
        ' GET THE APP SETTINGS SECTION
        Dim appSettingsNode As XmlNode = oDoc.DocumentElement("appSettings")
        Dim node As XmlNode
        Dim nodeFound As Boolean

        ' LOOP THUR THE SETTINGS ELEMENTS IN THE APPSETTINGS SECTION
        For Each node In appSettingsNode.ChildNodes
            ' IF WE HAVE AN ELEMENT AND THE KEY ATTRIBUTE VALUE EQUALS THE SETTING NAME PASSED IN IT IS A MATCH
            If (node.NodeType = XmlNodeType.Element) AndAlso node.Attributes("key").Value = SettingName Then
                nodeFound = True
                Exit For
            End If
        Next
        ' IF WE DIDN'T FIND A MATCH, WE WILL CREATE A NEW SETTING ELEMENT
        If Not nodeFound Then
            If CreateIfNotFound Then
                node = AddAppSetting(SettingName)
            Else
                ' This is needed because For Each leaves node on the last child when nothing
                ' matches.
                node = Nothing
            End If
        End If
        Return node
    End Function


    Public Function GetAppSetting(ByVal settingName As String, Optional ByVal encrypt As Boolean = False) As String
        Dim node As XmlNode = GetAppSettingNode(settingName, False)
        ' A missing setting returns an empty string, and no decryption is attempted.
        If node Is Nothing Then Return ""
        Dim value As String
        If encrypt Then
            value = twStringCrypto.DecryptString(msIV, msKey, node.Attributes("value").Value)
        Else
            value = node.Attributes("value").Value
        End If
        Return value
    End Function

End Class
