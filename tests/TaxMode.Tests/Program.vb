''' <summary>
''' The exit job ends the whole process, so its test runs it in a process of its own:
''' "TaxMode.Tests.exe exit WAGE" starts the form, types the wage and clicks Exit.
''' </summary>
Public Module Program
    Public Sub Main(args As String())
        If args.Length = 2 AndAlso args(0) = "exit" Then
            Dim form = StartForm()
            TypeInto(form, "txtValue3", args(1))
            Click(form, "btnExit")
        End If
    End Sub
End Module
