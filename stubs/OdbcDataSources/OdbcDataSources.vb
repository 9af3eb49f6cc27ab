' Stand-in for the Windows ODBC data source administrator: Mono keeps HKEY_LOCAL_MACHINE in its own
' registry files, so this writes the data sources defined in unixODBC's odbc.ini files into
' HKLM\Software\ODBC\ODBC.INI\ODBC Data Sources (name = driver), where the server reads them.
' Start: mono OdbcDataSources.exe [ODBC.INI ...]   (default: /etc/odbc.ini and ~/.odbc.ini)
Imports System.IO
Imports Microsoft.Win32

Module OdbcDataSources

    Sub Main(ByVal iArgs As String())
        Dim lFiles As String() = iArgs
        If lFiles.Length = 0 Then lFiles = {"/etc/odbc.ini", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".odbc.ini")}
        Registry.LocalMachine.DeleteSubKeyTree("Software\ODBC\ODBC.INI\ODBC Data Sources", False)
        Using lKey As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources")
            For Each lFile As String In lFiles.Where(Function(q) File.Exists(q))
                Dim lName As String = Nothing
                For Each lLine As String In File.ReadAllLines(lFile).Select(Function(q) q.Trim())
                    If lLine.StartsWith("[") AndAlso lLine.EndsWith("]") Then
                        lName = lLine.Trim("["c, "]"c)
                        If lName = "ODBC Data Sources" OrElse lName = "ODBC" Then lName = Nothing
                        If lName IsNot Nothing Then lKey.SetValue(lName, "")
                    ElseIf lName IsNot Nothing AndAlso lLine.StartsWith("Driver", StringComparison.OrdinalIgnoreCase) AndAlso lLine.Contains("=") Then
                        lKey.SetValue(lName, lLine.Substring(lLine.IndexOf("=") + 1).Trim())
                    End If
                Next
            Next
            Console.WriteLine(String.Join(Environment.NewLine, lKey.GetValueNames()))
        End Using
    End Sub

End Module
