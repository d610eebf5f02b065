' Reads and writes the current user's Internet Explorer page-setup settings in the registry:
' default printer, page header, page footer and margins. Getters return an empty string or False
' when the PageSetup key is absent, and setters create the key when needed. Every method rethrows
' failures after tagging Source with "*" and a method name, unless the Source is already tagged.
Imports Microsoft.Win32

Public Class twIE
    ''' <summary>
    ''' Relative to HKEY_CURRENT_USER; every method reads or writes values under this key only.
    ''' </summary>
    Private Const REG_IE_PRINTER_PATH As String = "Software\Microsoft\Internet Explorer\PageSetup"
    Private Const REG_IE_PRINTER_VALUE As String = "printer"
    Private Const REG_IE_PRINTING_HEADER As String = "header"
    Private Const REG_IE_PRINTING_FOOTER As String = "footer"

    Public Function IEGetDefaultPrinter() As String
        Try
            Dim key As Microsoft.Win32.RegistryKey
            key = Registry.CurrentUser.OpenSubKey(REG_IE_PRINTER_PATH, True)
            If Not IsNothing(key) Then
                Dim sValue As String = key.GetValue(REG_IE_PRINTER_VALUE, "").ToString()
                key.Close()
                Return sValue
            Else
                Return ""
            End If

        Catch ex As Exception
            ' A leading "*" marks Source as already set, so the first tagged name is kept as the
            ' exception travels up.
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twIE.IEGetDefaultPrinter"
            End If
            Throw ex
        End Try
    End Function

    Public Function IESetDefaultPrinter(ByVal sPrinterName As String)
        Dim key As Microsoft.Win32.RegistryKey
        Try
            ' CreateSubKey opens the key if it exists and creates it otherwise, so setting works
            ' even when no page setup has been stored yet.
            key = Registry.CurrentUser.CreateSubKey(REG_IE_PRINTER_PATH)
            key.SetValue(REG_IE_PRINTER_VALUE, sPrinterName)
            key.Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twIE.IESetDefaultPrinter"
            End If
            Throw ex
        End Try

    End Function

    Public Function IEGetPrintingPageHeader() As String
        Try
            Dim key As Microsoft.Win32.RegistryKey
            key = Registry.CurrentUser.OpenSubKey(REG_IE_PRINTER_PATH)
            If Not IsNothing(key) Then
                Dim sValue As String = key.GetValue(REG_IE_PRINTING_HEADER, "").ToString()
                key.Close()
                Return sValue
            Else
                Return ""
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twIE.IEGetPrintingPageHeader"
            End If
            Throw ex
        End Try
    End Function

    Public Sub IESetPrintingPageHeader(ByVal sHeader As String)
        Try
            Dim key As Microsoft.Win32.RegistryKey
            key = Registry.CurrentUser.CreateSubKey(REG_IE_PRINTER_PATH)
            key.SetValue(REG_IE_PRINTING_HEADER, sHeader)
            key.Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twIE.IESetPrintingPageHeader"
            End If
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when margin_left converts to a number above zero; the other margins are
    ''' not checked. A missing value reads as 0 and gives False, and a value CDbl cannot convert
    ''' throws.
    ''' </summary>
    Public Function IEMarginsSet() As Boolean
        Try
            Dim key As Microsoft.Win32.RegistryKey
            key = Registry.CurrentUser.OpenSubKey(REG_IE_PRINTER_PATH)
            If Not IsNothing(key) Then
                ' Just need to make sure this key is not zero
                If CDbl(key.GetValue("margin_left", 0)) > 0 Then
                    key.Close()
                    Return True
                Else
                    key.Close()
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twIE.IEGetPrintingPageHeader"
            End If
            Throw ex
        End Try
    End Function

    Public Sub IESetPrintingMargins()
        Try
            Dim key As Microsoft.Win32.RegistryKey
            key = Registry.CurrentUser.CreateSubKey(REG_IE_PRINTER_PATH)
            ' These Double values are stored as string registry values, which CDbl in IEMarginsSet
            ' converts back to numbers.
            key.SetValue("margin_bottom", 0.75)
            key.SetValue("margin_left", 0.75)
            key.SetValue("margin_right", 0.75)
            key.SetValue("margin_top", 0.75)
            key.Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twIE.IESetPrintingPageHeader"
            End If
            Throw ex
        End Try
    End Sub
    Public Function IEGetPrintingPageFooter() As String
        Try
            Dim key As Microsoft.Win32.RegistryKey
            key = Registry.CurrentUser.OpenSubKey(REG_IE_PRINTER_PATH)
            If Not IsNothing(key) Then
                Dim sValue As String = key.GetValue(REG_IE_PRINTING_FOOTER, "").ToString()
                key.Close()
                Return sValue
            Else
                Return ""
            End If
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twIE.IEGetPrintingPageFooter"
            End If
            Throw ex
        End Try
    End Function

    Public Sub IESetPrinterPageFooter(ByVal sFooter As String)
        Try
            Dim key As Microsoft.Win32.RegistryKey

            key = Registry.CurrentUser.CreateSubKey(REG_IE_PRINTER_PATH)
            key.SetValue(REG_IE_PRINTING_FOOTER, sFooter)
            key.Close()
        Catch ex As Exception
            If ex.Source.Substring(0, 1) <> "*" Then
                ex.Source = "*twIE.IESetPrinterPageFooter"
            End If
            Throw ex
        End Try
    End Sub

End Class
