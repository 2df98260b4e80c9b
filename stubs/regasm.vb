' Stands in for the .NET Framework's regasm.exe, which is not on this machine. It takes only the two
' argument forms that frmRegisterInteropAssembly passes: "<dll>" /tlb:"<tlb>" and /u "<dll>". Each
' COM-visible class is recorded under HKEY_CURRENT_USER\Software\Classes\<full name>, and the type
' library is a plain text list of those classes.
Option Explicit On
Option Strict Off

Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Module regasm

    Private Const classesKey As String = "Software\Classes\"

    Function Main(ByVal args() As String) As Integer
        Console.WriteLine("regasm stand-in running from " & AppDomain.CurrentDomain.BaseDirectory)
        Dim unregister As Boolean = args(0) = "/u"
        Dim assemblyPath As String = Path.GetFullPath(If(unregister, args(1), args(0)))

        Dim comClasses As New List(Of Type)
        Try
            For Each t As Type In Assembly.LoadFrom(assemblyPath).GetTypes()
                If isComVisibleClass(t) Then comClasses.Add(t)
            Next
        Catch ex As Exception
            Console.Error.WriteLine("regasm stand-in: cannot load assembly " & assemblyPath & ": " & ex.Message)
            Return 1
        End Try

        If unregister Then
            For Each t As Type In comClasses
                Registry.CurrentUser.DeleteSubKeyTree(classesKey & t.FullName, False)
                Console.WriteLine("Unregistered " & t.FullName)
            Next
        Else
            For Each t As Type In comClasses
                Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(classesKey & t.FullName)
                    key.SetValue("Assembly", assemblyPath)
                End Using
                Console.WriteLine("Registered " & t.FullName)
            Next
            Dim tlbPath As String = args(1).Substring("/tlb:".Length)
            File.WriteAllLines(tlbPath, comClasses.Select(Function(t) t.FullName))
            Console.WriteLine("Type library written to " & tlbPath)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Public, not abstract, with a public parameterless constructor, and not marked ComVisible(False).
    ''' </summary>
    Private Function isComVisibleClass(ByVal t As Type) As Boolean
        Dim visible As ComVisibleAttribute = Attribute.GetCustomAttribute(t, GetType(ComVisibleAttribute))
        Return t.IsClass AndAlso t.IsPublic AndAlso Not t.IsAbstract AndAlso
            t.GetConstructor(Type.EmptyTypes) IsNot Nothing AndAlso (visible Is Nothing OrElse visible.Value)
    End Function

End Module
