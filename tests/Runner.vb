Imports System.Reflection

''' <summary>
''' Runs every Public Shared Sub of the classes named *Tests (or only the one named in the first
''' argument), prints PASS or FAIL for each and the closing "N passed, N failed" line.
''' </summary>
Public Module Runner

    <STAThread>
    Public Function Main(ByVal args() As String) As Integer
        Dim passed, failed As Integer
        For Each t As Type In GetType(Runner).Assembly.GetTypes().Where(Function(x) x.Name.EndsWith("Tests")).OrderBy(Function(x) x.Name)
            For Each test As MethodInfo In t.GetMethods(BindingFlags.Public Or BindingFlags.Static).Where(Function(m) m.DeclaringType Is t).OrderBy(Function(m) m.MetadataToken)
                If args.Length > 0 AndAlso args(0) <> test.Name Then Continue For
                Try
                    test.Invoke(Nothing, Nothing)
                    passed += 1
                    Console.WriteLine("PASS " & t.Name & "." & test.Name)
                Catch ex As TargetInvocationException
                    failed += 1
                    Console.WriteLine("FAIL " & t.Name & "." & test.Name & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0, 0, 1)
    End Function

    Public Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception("Check failed: " & what)
    End Sub

    Public Sub Same(ByVal expected As Object, ByVal actual As Object)
        If Not Object.Equals(expected, actual) Then Throw New Exception("Expected <" & CStr(expected) & "> but got <" & CStr(actual) & ">")
    End Sub
End Module
