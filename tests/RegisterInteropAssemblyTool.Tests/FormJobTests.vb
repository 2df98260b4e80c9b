Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The window's jobs, through the form as Main creates it. Paths that show a MessageBox are left out,
''' since it would block the test.
''' </summary>
Public Class FormJobTests

    ''' <summary>
    ''' Searches the whole control tree because the second argument is True, and takes the first
    ''' match. An unknown name leaves the array empty, so indexing it throws. A control of another
    ''' type makes the cast throw.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Shows the form with 2.0 chosen and a fresh copy of the sample assembly entered.
    ''' </summary>
    Private Shared Function OpenWithSampleAssembly(ByRef dll As String) As frmRegisterInteropAssembly
        ' Each call gets its own random temp folder. The assembly is copied there, so the .tlb
        ' that registering writes beside it cannot clash with other tests.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        dll = Path.Combine(folder, "SampleInterop.dll")
        File.Copy(GetType(SampleInterop.Widget).Assembly.Location, dll)
        Dim form As New frmRegisterInteropAssembly()
        ' The form is shown first because Button.PerformClick raises Click only when the button
        ' can be selected, which needs a visible form.
        form.Show()
        ' Index 2 is "2.0", following the item order that
        ' Start_OffersTheThreeVersionsWith32BitChecked checks.
        Find(Of ComboBox)(form, "cmbDotNetVersion").SelectedIndex = 2
        Find(Of TextBox)(form, "txtInteropAssembly").Text = dll
        Return form
    End Function

    <Fact>
    Public Sub Start_OffersTheThreeVersionsWith32BitChecked()
        Using form As New frmRegisterInteropAssembly()
            Dim versions As ComboBox = Find(Of ComboBox)(form, "cmbDotNetVersion")
            ' Items are compared by their display text and in order, so reordering the list breaks
            ' this test.
            Assert.Equal({"1.0", "1.1", "2.0"}, versions.Items.Cast(Of Object).Select(Function(item) versions.GetItemText(item)))
            Assert.True(Find(Of RadioButton)(form, "rad32bit").Checked)
            Assert.False(Find(Of RadioButton)(form, "rad64bit").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub RegisterThenUnregister_ShowTheRegasmOutputForTheAssemblysClasses()
        Dim dll As String = Nothing
        Using form As frmRegisterInteropAssembly = OpenWithSampleAssembly(dll)
            Dim output As TextBox = Find(Of TextBox)(form, "txtCmdOut")

            Find(Of Button)(form, "btnRegister").PerformClick()
            ' The 32-bit default with 2.0 chosen must run regasm from the Framework v2.0.50727
            ' folder, and its path is echoed in the output.
            Assert.Contains("/Framework/v2.0.50727", output.Text)
            Assert.Contains("Registered SampleInterop.Widget", output.Text)
            Assert.Contains("Registered SampleInterop.Gadget", output.Text)
            ' The type library is expected next to the DLL, with the same name and a .tlb
            ' extension.
            Assert.True(File.Exists(Path.ChangeExtension(dll, ".tlb")))

            Find(Of Button)(form, "btnUnregister").PerformClick()
            Assert.Contains("Unregistered SampleInterop.Widget", output.Text)
            Assert.Contains("Unregistered SampleInterop.Gadget", output.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Register_With64BitChosen_RunsTheFramework64Regasm()
        Dim dll As String = Nothing
        Using form As frmRegisterInteropAssembly = OpenWithSampleAssembly(dll)
            ' The architecture is changed after the version is chosen, so Register must read the
            ' radio buttons when clicked.
            Find(Of RadioButton)(form, "rad64bit").Checked = True
            Find(Of Button)(form, "btnRegister").PerformClick()
            Assert.Contains("/Framework64/v2.0.50727", Find(Of TextBox)(form, "txtCmdOut").Text)
        End Using
    End Sub

End Class
