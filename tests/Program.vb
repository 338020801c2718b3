Imports NUnit.Framework.Api
Imports NUnit.Framework.Interfaces
Imports NUnit.Framework.Internal

''' <summary>
''' Runs the tests on this one thread, as the program runs its forms, with no command-line
''' arguments for frmbakCopy_Load to take as a copy set name. Prints each failure and a closing
''' "N passed, N failed" line; the exit code is the number of failures, or 1 when none passed.
''' </summary>
Module Program

    <STAThread()>
    Function Main() As Integer
        Dim runner As New NUnitTestAssemblyRunner(New DefaultTestAssemblyBuilder())
        runner.Load(GetType(Program).Assembly, New Dictionary(Of String, Object) From {{"NumberOfTestWorkers", 0}})
        Dim result As ITestResult = runner.Run(TestListener.NULL, TestFilter.Empty)
        Report(result)
        Console.WriteLine("{0} passed, {1} failed", result.PassCount, result.FailCount)
        Return If(result.PassCount = 0, 1, result.FailCount)
    End Function

    Private Sub Report(ByVal result As ITestResult)
        If Not result.HasChildren AndAlso result.ResultState.Status = TestStatus.Failed Then
            Console.WriteLine("FAILED {0}: {1}{2}{3}", result.FullName, result.Message, vbLf, result.StackTrace)
        End If
        For Each child As ITestResult In result.Children
            Report(child)
        Next
    End Sub
End Module
