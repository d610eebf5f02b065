' Stand-in for the setup's host that runs an installer class (a setup's custom action, or InstallUtil), for
' 002_TWPERMSInstaller. Mono's installutil gives an installer no parameters: it rejects every /Name=value argument,
' and Mono's InstallContext would keep the "/" in each name and lower-case each value. This host puts each
' /Name=value argument into the Context's Parameters as given, then installs and commits every RunInstaller(True)
' class of the assembly named by the other argument.
'   mono InstallUtil.exe /Name=value … Assembly.dll
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Reflection

Module InstallUtil

    Function Main(ByVal sArgs() As String) As Integer
        Dim oContext As New InstallContext()
        Dim sAssembly As String = ""

        For Each sArg As String In sArgs
            If sArg.StartsWith("/") AndAlso sArg.Contains("=") Then
                oContext.Parameters(sArg.Substring(1, sArg.IndexOf("=") - 1)) = sArg.Substring(sArg.IndexOf("=") + 1)
            Else
                sAssembly = sArg
            End If
        Next

        Try
            For Each oType As Type In Assembly.LoadFrom(sAssembly).GetTypes()
                Dim oRunInstaller As RunInstallerAttribute = Attribute.GetCustomAttribute(oType, GetType(RunInstallerAttribute))

                If oType.IsSubclassOf(GetType(Installer)) AndAlso oRunInstaller IsNot Nothing AndAlso oRunInstaller.RunInstaller Then
                    Dim oInstaller As Installer = Activator.CreateInstance(oType)
                    Dim oState As New Hashtable

                    oInstaller.Context = oContext
                    oInstaller.Install(oState)
                    oInstaller.Commit(oState)
                    Console.WriteLine(oType.FullName & ": installed.")
                End If
            Next
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
            Return 1
        End Try
        Return 0
    End Function

End Module
