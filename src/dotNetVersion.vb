' Maps a .NET Framework version and a 32- or 64-bit choice to that framework's install folder
' under the Windows directory, and checks whether regasm.exe is present there. The constructor
' sets version and architecture. versionName and pathToInstallFolder are recomputed from those two
' values on every read and store the result in their backing fields. doesRegasmExist reads the
' folder through the property before adding the file name, so changing architecture after
' construction changes the next path it checks.
Option Explicit On
Option Strict Off

Imports System
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Public Class dotNetVersion

    ''' <summary>
    ''' The values are ordinal codes 1 to 3, not version numbers; versionName and
    ''' pathToInstallFolder translate each one into text.
    ''' </summary>
    Public Enum versionNumberEnum
        v1 = 1
        v11 = 2
        v2 = 3
    End Enum
    ''' <summary>
    ''' The values equal the bit width, so a numerically equal enum from another type converts into
    ''' this one under Option Strict Off.
    ''' </summary>
    Public Enum ArchEnum
        x32bit = 32
        x64bit = 64
    End Enum

    Private _pathToInstallFolder As String
    Private _versionName As String
    Private _arch As ArchEnum
    Private _version As versionNumberEnum

    Public Property version() As versionNumberEnum
        Get
            Return _version
        End Get
        Set(ByVal Value As versionNumberEnum)
            _version = Value
        End Set
    End Property
    Public Property architecture() As ArchEnum
        Get
            Return _arch
        End Get
        Set(ByVal Value As ArchEnum)
            _arch = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilt from version on every read; the form's combo box shows each item through this
    ''' property by way of DisplayMember.
    ''' </summary>
    Public ReadOnly Property versionName() As String
        Get
            Select Case version
                Case versionNumberEnum.v1
                    _versionName = "1.0"
                Case versionNumberEnum.v11
                    _versionName = "1.1"
                Case versionNumberEnum.v2
                    _versionName = "2.0"
            End Select
            Return _versionName
        End Get
    End Property

    ''' <summary>
    ''' For example, windir "C:\Windows" with x64bit and v2 gives
    ''' "C:\Windows\Microsoft.NET\Framework64\v2.0.50727".
    ''' </summary>
    Public ReadOnly Property pathToInstallFolder() As String
        Get
            Dim archString As String

            ' The 32-bit folder is named "Framework" and the 64-bit one "Framework64"; this name
            ' sits between Microsoft.NET and the version folder.
            If architecture = ArchEnum.x32bit Then
                archString = "Framework"
            ElseIf architecture = ArchEnum.x64bit Then
                archString = "Framework64"
            End If

            Dim windirPath As String

            Try
                windirPath = Environment.GetEnvironmentVariable("windir")
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
                ' On failure the error is shown and the default Windows directory is assumed, so a
                ' path is still built.
                windirPath = "C:\Windows"
            End Try

            Select Case version
                Case versionNumberEnum.v1
                    _pathToInstallFolder = windirPath & "\Microsoft.NET\" & archString & "\v1.0.3705"
                Case versionNumberEnum.v11
                    _pathToInstallFolder = windirPath & "\Microsoft.NET\" & archString & "\v1.1.4322"
                Case versionNumberEnum.v2
                    _pathToInstallFolder = windirPath & "\Microsoft.NET\" & archString & "\v2.0.50727"
            End Select
            Return _pathToInstallFolder
        End Get
    End Property

    Public Function doesRegasmExist() As Boolean
        ' Reading the property here also stores the computed folder in _pathToInstallFolder, which
        ' the Else branch then uses directly.
        If pathToInstallFolder = "" OrElse pathToInstallFolder Is Nothing Then
            doesRegasmExist = False
        Else
            Dim filename As String = System.IO.Path.Combine(_pathToInstallFolder, "regasm.exe")
            If IO.File.Exists(filename) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Sets the two inputs that the derived properties depend on; no path is computed until one of
    ''' them is read.
    ''' </summary>
    Public Sub New(ByVal version As dotNetVersion.versionNumberEnum, ByVal architecture As dotNetVersion.ArchEnum)
        Me.version = version
        Me.architecture = architecture
    End Sub

End Class
