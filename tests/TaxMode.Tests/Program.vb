''' <summary>
''' The exit job ends the whole process, so its tests run it in a process of its own:
''' "TaxMode.Tests.exe exit WAGE CONTROL" starts the form, types the wage and clicks the control.
''' </summary>
Public Module Program
    Public Sub Main(args As String())
        If args.Length = 3 AndAlso args(0) = "exit" Then
            Dim form = StartForm()
            TypeInto(form, "txtValue3", args(1))
            Click(form, args(2))
        End If
    End Sub
End Module
