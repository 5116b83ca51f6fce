' Appends a folder to the machine-wide Path environment variable through WMI. It walks the
' Win32_Environment objects and stops at the one named Path whose user is <SYSTEM>. It then writes
' that object back.
Imports System.Management

Public Class EnvVars
    Public Sub CheckEnvVar(ByVal newPath As String)
        Dim results As ManagementObjectCollection
        Dim searcher As _
          New System.Management.ManagementObjectSearcher( _
            "SELECT * FROM Win32_Environment")

        results = searcher.Get

        For Each env As ManagementObject In results
            If env("Name") = "Path" And _
             env("UserName") = "<SYSTEM>" Then
                Dim curValue As String = env("VariableValue")
                ' The check ignores case and matches anywhere in Path, so 'C:\Tools' counts as
                ' present if Path already holds 'c:\tools\bin'.
                If curValue.ToLower.IndexOf(newPath.ToLower) = -1 Then
                    ' A trailing ';' is checked so the new entry is joined with exactly one
                    ' separator.
                    If env("VariableValue").ToString.Substring( _
                      env("VariableValue").ToString.Length - 1) = ";" Then
                        env("VariableValue") = env("VariableValue") _
                          + Trim(newPath) + ";"
                    Else
                        env("VariableValue") = env("VariableValue") _
                          + ";" + Trim(newPath) + ";"
                    End If
                End If
                env.Put()
                Exit Sub
            End If
        Next
    End Sub
End Class
