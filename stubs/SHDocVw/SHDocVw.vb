' Stand-in for the SHDocVw type library of Internet Explorer (shdocvw.dll): only the command
' constants that the program hands to ExecWB.
Namespace SHDocVw

    Public Enum OLECMDID
        OLECMDID_PRINT = 6
    End Enum

    Public Enum OLECMDEXECOPT
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
    End Enum

End Namespace
