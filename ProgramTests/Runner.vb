''' <summary>
''' Runs every test method (a Public Shared Sub whose name starts with "Test") of the test
''' classes and prints "N passed, N failed" last. The exit code is the number of failures.
''' </summary>
Module Runner

    Public Sub Check(Condition As Boolean, What As String)
        If Not Condition Then Throw New Exception("check failed: " & What)
    End Sub

    Function Main() As Integer
        Dim Passed As Integer = 0
        Dim Failed As Integer = 0
        For Each T As Type In GetType(Runner).Assembly.GetTypes()
            For Each M In T.GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
                If Not M.Name.StartsWith("Test") Then Continue For
                Try
                    M.Invoke(Nothing, Nothing)
                    Passed += 1
                    Console.WriteLine("PASS " & T.Name & "." & M.Name)
                Catch ex As Reflection.TargetInvocationException
                    Failed += 1
                    Console.WriteLine("FAIL " & T.Name & "." & M.Name & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Console.WriteLine(Passed & " passed, " & Failed & " failed")
        Return Failed
    End Function

End Module
