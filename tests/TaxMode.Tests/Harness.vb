Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Starts the TaxMode form as the program does and acts on it as a user would: typing into a box
''' and leaving it, clicking, pressing a function key.
''' </summary>
Public Module Harness
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public ReadOnly Documents As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "TaxMode")

    Private Current As WindowsApplication1.TaxMode

    ''' <summary>
    ''' A new form on a clean profile (no saved settings or last case), shown. The program runs one
    ''' form a process, which holds its log open: the previous test's form lets go of it first.
    ''' Its licence check runs once a process and its input values are shared, so both are made new
    ''' as at the program's start.
    ''' </summary>
    Public Function StartForm(Optional keepFiles As Boolean = False) As WindowsApplication1.TaxMode
        Release()
        WindowsApplication1.TaxMode.CommercialChecked = False
        WindowsApplication1.TaxMode.InputValue = New Double(200) {}
        If Not keepFiles AndAlso Directory.Exists(Documents) Then
            For Each f In Directory.GetFiles(Documents, "*.ini")
                File.Delete(f)
            Next
        End If
        Dim form As New WindowsApplication1.TaxMode()
        form.Show()
        Application.DoEvents()
        Current = form
        Return form
    End Function

    ''' <summary>Lets the last form's log go, for the next form or process.</summary>
    Public Sub Release()
        If Current IsNot Nothing Then
            Current.objtmpWriter.Close()
            Current.Hide()
            Current = Nothing
        End If
    End Sub

    Public Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Types text into a box and leaves it, which raises its Validating event.</summary>
    Public Sub TypeInto(form As Form, name As String, text As String)
        Dim box = Find(Of TextBox)(form, name)
        box.Text = text
        GetType(Control).GetMethod("OnValidating", Flags).Invoke(box, {New CancelEventArgs()})
    End Sub

    Public Sub Click(form As Form, name As String)
        Dim target = Find(Of Control)(form, name)
        target.GetType().GetMethod("OnClick", Flags).Invoke(target, {EventArgs.Empty})
    End Sub

    Public Sub Press(form As Form, key As Keys)
        GetType(Form).GetMethod("OnKeyDown", Flags).Invoke(form, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>A key pressed in a box that has the focus, as the box's KeyDown sees it.</summary>
    Public Function PressIn(form As Form, name As String, key As Keys) As KeyEventArgs
        Dim box = Find(Of TextBox)(form, name)
        box.Focus()
        Dim e As New KeyEventArgs(key)
        GetType(Control).GetMethod("OnKeyDown", Flags).Invoke(box, {e})
        Application.DoEvents()
        Return e
    End Function

    ''' <summary>Ticks or unticks boxes in the exemptions panel and OKs it, as Button2 opens it.</summary>
    Public Sub TickExemptions(form As Form, ParamArray boxes As String())
        Click(form, "Button2")
        For Each box In boxes
            Find(Of CheckBox)(form, box).Checked = Not Find(Of CheckBox)(form, box).Checked
        Next
        Click(form, "btnOkExemptions")
    End Sub

    ''' <summary>Runs one of the form's own routines, such as LoadExemptions.</summary>
    Public Sub Run(form As Form, name As String)
        form.GetType().GetMethod(name, Flags).Invoke(form, Nothing)
    End Sub

    ''' <summary>Computes again after items are set in InputValue, as the detail grid's OK does.</summary>
    Public Sub Recompute(form As Form)
        Run(form, "ComputeTax")
        Run(form, "ResultWindow")
    End Sub

    ''' <summary>A field or property of the form that is not a control, such as ToolTip1.</summary>
    Public Function Member(form As Form, name As String) As Object
        Dim prop = form.GetType().GetProperty(name, Flags Or BindingFlags.Static)
        If prop IsNot Nothing Then Return prop.GetValue(form)
        Return form.GetType().GetField(name, Flags Or BindingFlags.Static).GetValue(form)
    End Function

    Public Function Amount(form As Form, name As String) As Double
        Return Val(Find(Of Control)(form, name).Text.Replace(",", ""))
    End Function

    ''' <summary>Runs Program.vb's exit through a control in a process of its own; true when it ended.</summary>
    Public Function ExitInItsOwnProcess(wage As String, control As String) As Boolean
        Release()
        Dim child = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TaxMode.Tests.exe") & """ exit " & wage & " " & control) With {.UseShellExecute = False})
        Return child.WaitForExit(60000)
    End Function
End Module
