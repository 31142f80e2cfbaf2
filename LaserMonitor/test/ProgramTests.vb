Imports System.IO
Imports Xunit

''' <summary>
''' xUnit makes a new instance per test and disposes it afterwards, so each test ends with the
''' folder removed.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    ''' <summary>
    ''' Runs the program with these arguments; returns its exit code and what it printed.
    ''' </summary>
    Private Function Run(ParamArray args As String()) As Tuple(Of Integer, String)
        Dim output As New StringWriter
        Console.SetOut(output)
        ' Output and errors share one writer, so Item2 also holds the error message of a failed
        ' run.
        Console.SetError(output)
        Return Tuple.Create(LaserMonitor.Program.Main(args), output.ToString())
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' False keeps the delete from throwing when a test left no folder.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("GEMScriptor", False)
    End Sub

    <Fact>
    Public Sub SetThenShowPrintsTheCountsAndTheirDifference()
        Assert.Equal(0, Run("set", "LaserTotalPulseCount", "1500").Item1)
        Assert.Equal(0, Run("set", "LastGasExchangeTotalPulseCount", "1000").Item1)

        Dim shown = Run()

        Assert.Equal(0, shown.Item1)
        Assert.Contains("Total laser pulse count: 1500", shown.Item2)
        Assert.Contains("Pulse count at the last gas exchange: 1000", shown.Item2)
        Assert.Contains("Shots since the last gas exchange: 500", shown.Item2)
    End Sub

    <Fact>
    Public Sub ResetRemovesTheCountsAndAFailureIsReported()
        Run("set", "LaserTotalPulseCount", "1500")

        Assert.Equal(0, Run("reset").Item1)

        ' After the reset, showing fails because the folder is gone, and a second reset throws
        ' because DeleteSubKeyTree is called without the flag that tolerates absence; each exits
        ' with 1 and prints a non-blank message.
        For Each failed In {Run(), Run("reset")}
            Assert.Equal(1, failed.Item1)
            Assert.NotEmpty(failed.Item2.Trim())
        Next
    End Sub

End Class
