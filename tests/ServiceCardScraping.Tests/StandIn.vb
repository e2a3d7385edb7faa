''' <summary>
''' Runs the SQL Server stand-in on the port that this project's App.config names, with its
''' tables in a folder of its own, and stops it by its process.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Private ReadOnly server As Process
    Private ReadOnly folder As String = NewFolder("db")

    Public Sub New()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServerStandIn.exe")
        server = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" 14330 ""{folder}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()
    End Sub

    ''' <summary>The rows of a table whose text holds part, each as its tab-separated text.</summary>
    Public Function Rows(ByVal table As String, ByVal part As String) As String()
        Return File.ReadAllLines(Path.Combine(folder, table & ".tsv")).Skip(1).Where(Function(r) r.Contains(part)).OrderBy(Function(r) r).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
        SqlClient.SqlConnection.ClearAllPools()
    End Sub

End Class
