' A Windows Forms front end that registers or unregisters a COM interop assembly by running the
' framework's regasm.exe and showing its output. The form keeps two pieces of state: the trimmed
' assembly path from the text box, and the architecture chosen with the radio buttons. The combo
' box holds one dotNetVersion object per framework version. The Register and Unregister buttons
' each build a regasm argument string and pass it to RunRegasm. RunRegasm validates the inputs,
' copies the current architecture onto the selected item, confirms that regasm.exe exists, then
' runs it without a window and writes its output to the text box.
Option Explicit On
Option Strict Off

Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Reflection

Public Class frmRegisterInteropAssembly
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mirrors dotNetVersion.ArchEnum with the same numeric values; the form passes its value where
    ''' that type is expected and relies on Option Strict Off to convert it by number.
    ''' </summary>
    Enum ArchEnum
        x32bit = 32
        x64bit = 64
    End Enum
    ''' <summary>
    ''' Starts empty, so RunRegasm refuses to run until a path has been typed or browsed.
    ''' </summary>
    Protected interopAssemblyPath As String = ""
    Protected architectureType As ArchEnum

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmRegisterInteropAssembly())
    End Sub

    ''' <summary>
    ''' The architecture must be set before the combo box is filled, because each dotNetVersion item
    ''' is built with the current architectureType.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize Varaibles
        SetDefaultArchitecture(ArchEnum.x32bit)
        PopulateDotNetComboBox()

    End Sub

    ''' <summary>
    ''' Sets both radio buttons and the field together so the UI and architectureType agree at
    ''' start; changing Checked also raises the CheckedChanged handlers below, which store the same
    ''' value.
    ''' </summary>
    Private Sub SetDefaultArchitecture(ByVal arch As ArchEnum)
        If arch = ArchEnum.x32bit Then
            rad32bit.Checked = True
            rad64bit.Checked = False
            architectureType = ArchEnum.x32bit
        Else
            rad32bit.Checked = False
            rad64bit.Checked = True
            architectureType = ArchEnum.x64bit
        End If
    End Sub

    ''' <summary>
    ''' The items are objects, not strings; DisplayMember makes the list show each item's
    ''' versionName ("1.0", "1.1", "2.0"), while SelectedItem returns the dotNetVersion itself.
    ''' </summary>
    Private Sub PopulateDotNetComboBox()
        Dim dotNetVersionItem As dotNetVersion
        With Me.cmbDotNetVersion
            .DisplayMember = "versionName"
            dotNetVersionItem = New dotNetVersion(dotNetVersion.versionNumberEnum.v1, architectureType)
            .Items.Add(dotNetVersionItem)
            dotNetVersionItem = New dotNetVersion(dotNetVersion.versionNumberEnum.v11, architectureType)
            .Items.Add(dotNetVersionItem)
            dotNetVersionItem = New dotNetVersion(dotNetVersion.versionNumberEnum.v2, architectureType)
            .Items.Add(dotNetVersionItem)
        End With
    End Sub

    Private Sub btnInteropAssembly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInteropAssembly.Click
        BrowseInteropAssemblyPath()
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        RegisterInteropAssembly()
    End Sub

    Private Sub btnUnregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnregister.Click
        UnregisterInteropAssembly()
    End Sub

    Private Sub txtInteropAssembly_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInteropAssembly.TextChanged
        ' Every edit refreshes the path, including the one made by BrowseInteropAssemblyPath;
        ' trimming turns a whitespace-only entry into an empty path, which RunRegasm then rejects.
        interopAssemblyPath = txtInteropAssembly.Text.Trim()
    End Sub

    Private Sub BrowseInteropAssemblyPath()
        Dim ofd As OpenFileDialog = New OpenFileDialog
        With ofd
            .Filter = "DLL Files (*.dll)|*.dll|All files(*.*)|*.*"
        End With
        If ofd.ShowDialog() = DialogResult.OK Then
            txtInteropAssembly.Text = ofd.FileName
        End If

    End Sub

    ''' <summary>
    ''' Quotes each path so that spaces survive. For C:\My Libs\Foo.dll the arguments are "C:\My
    ''' Libs\Foo.dll" /tlb:"C:\My Libs\Foo.tlb", which asks regasm to also export a type library
    ''' beside the assembly.
    ''' </summary>
    Private Sub RegisterInteropAssembly()
        Dim registerCmd As String
        registerCmd = "" & ControlChars.Quote
        registerCmd = registerCmd & interopAssemblyPath
        registerCmd = registerCmd & ControlChars.Quote
        registerCmd = registerCmd & " "
        registerCmd = registerCmd & "/tlb:"
        registerCmd = registerCmd & ControlChars.Quote
        registerCmd = registerCmd & IO.Path.ChangeExtension(interopAssemblyPath, ".tlb")
        registerCmd = registerCmd & ControlChars.Quote

        RunRegasm(registerCmd)
    End Sub

    ''' <summary>
    ''' For C:\My Libs\Foo.dll this gives /u "C:\My Libs\Foo.dll".
    ''' </summary>
    Private Sub UnregisterInteropAssembly()
        Dim unregisterCmd As String
        unregisterCmd = "/u "
        unregisterCmd = unregisterCmd & ControlChars.Quote
        unregisterCmd = unregisterCmd & interopAssemblyPath
        unregisterCmd = unregisterCmd & ControlChars.Quote

        RunRegasm(unregisterCmd)
    End Sub

    Private Sub RunRegasm(ByVal commandArguments As String)
        ' The checks run in order: first a framework version must be selected, then the path must
        ' be non-empty; either failure shows a warning and returns without starting a process.
        If cmbDotNetVersion.SelectedIndex < 0 Then
            MessageBox.Show("Please select your Microsoft .NET Framework version.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf interopAssemblyPath = "" OrElse interopAssemblyPath Is Nothing Then
            MessageBox.Show("The path to the assembly is invalid or missing.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else

            Dim selectedDotNetVersion As dotNetVersion
            selectedDotNetVersion = CType(cmbDotNetVersion.SelectedItem, dotNetVersion)
            ' Items keep the architecture they were created with, so the current radio choice is
            ' copied onto the selected item here before its folder is read.
            selectedDotNetVersion.architecture = architectureType

            If selectedDotNetVersion.doesRegasmExist = False Then
                MessageBox.Show("Could not find " & IO.Path.Combine(selectedDotNetVersion.pathToInstallFolder, "regasm.exe") & ControlChars.CrLf & "Please verify that Microsoft .NET Framework version " & selectedDotNetVersion.versionName & " is installed correctly.")
                Exit Sub
            End If

            Dim tmpProcess As System.Diagnostics.Process
            Dim cmdOut As String = ""
            Dim cmdErr As String = ""
            Dim regasmCmd As String
            Dim cmdStdOutReader As StreamReader
            Dim cmdStdErrReader As StreamReader

            regasmCmd = IO.Path.Combine(selectedDotNetVersion.pathToInstallFolder, "regasm.exe")
            tmpProcess = New System.Diagnostics.Process

            Try
                tmpProcess.StartInfo.FileName = regasmCmd
                tmpProcess.StartInfo.Arguments = commandArguments
                ' Output redirection requires UseShellExecute to be False; CreateNoWindow hides
                ' the console window.
                tmpProcess.StartInfo.UseShellExecute = False
                tmpProcess.StartInfo.CreateNoWindow = True
                tmpProcess.StartInfo.RedirectStandardOutput = True
                tmpProcess.StartInfo.RedirectStandardError = True
                tmpProcess.StartInfo.Verb = "runas"
                tmpProcess.Start()

                cmdStdOutReader = tmpProcess.StandardOutput
                cmdStdErrReader = tmpProcess.StandardError

                ' Waits up to one second for regasm to finish; ReadToEnd then blocks until the
                ' output stream closes, so the full output is still collected.
                tmpProcess.WaitForExit(1000)

                cmdOut = cmdStdOutReader.ReadToEnd

                If Not cmdStdErrReader Is Nothing Then
                    cmdErr = cmdStdErrReader.ReadToEnd()
                    cmdStdErrReader.Close()
                End If

                cmdStdOutReader.Close()
                tmpProcess.Close()
                ' Standard output and standard error are shown together, separated by a line
                ' break.
                txtCmdOut.Text = cmdOut & ControlChars.CrLf & cmdErr
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            Finally
                If Not cmdStdOutReader Is Nothing Then cmdStdOutReader.Close()
                If Not cmdStdErrReader Is Nothing Then cmdStdErrReader.Close()
            End Try
        End If
    End Sub

    Private Sub rad32bit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad32bit.CheckedChanged
        ' Only the button that became checked acts; unchecking the other button raises its own
        ' handler, which does nothing because its Checked is False.
        If rad32bit.Checked = True Then
            rad64bit.Checked = False
            architectureType = ArchEnum.x32bit
        End If
    End Sub

    Private Sub rad64bit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad64bit.CheckedChanged
        If rad64bit.Checked = True Then
            rad32bit.Checked = False
            architectureType = ArchEnum.x64bit
        End If
    End Sub

End Class
