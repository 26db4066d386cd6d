' Finds assemblies held in the per-user download cache under local application data and reads each
' one's recorded details. GetStartCashDirectory gives the cache root, GetCashDirectories walks it
' depth-first for folders holding __AssemblyInfo__.ini, and CachedAssemblyInfo parses that file
' through the Win32 profile-string call. Callers must check the root exists first, because
' Directory.GetDirectories throws on a missing folder.
Imports Microsoft.Win32
Imports System.IO ' for file/directory handling
Imports System.Reflection
Imports System.Text

Public Class sollabexADC
    Private Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Public Function GetStartCashDirectory() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "assembly\dl2")
    End Function

    Public Function GetCashDirectory(ByVal AssemblyFile As String) As String
        If Not Directory.Exists(GetStartCashDirectory()) Then Return Nothing
        For Each s As String In GetCashDirectories(GetStartCashDirectory())
            ' The first hit in depth-first order wins, so a file present in several cache folders
            ' resolves to the earliest.
            If File.Exists(Path.Combine(s, AssemblyFile)) Then
                Return s
            End If
        Next
        Return Nothing
    End Function
    Public Function GetCashDirectories(ByVal startDirectory As String) As String()
        Dim al As New ArrayList
        For Each s As String In Directory.GetDirectories(startDirectory)
            If File.Exists(Path.Combine(s, "__AssemblyInfo__.ini")) Then
                al.Add(s)
            End If
            ' Recursion continues even below a matched folder, so a parent is listed before any
            ' matching folders nested inside it.
            al.AddRange(GetCashDirectories(s))
        Next
        Return CType(al.ToArray(GetType(String)), String())
    End Function

    Public Function GetCachedAssemblyInfo(ByVal localCacheDirectory As String) As CachedAssemblyInfo
        Return New CachedAssemblyInfo(localCacheDirectory)
    End Function

    Public Function DeleteCachedAssembly(ByVal asm As CachedAssemblyInfo)
        Directory.Delete(asm.LocalCacheDirectory, True)
    End Function

    Public Function DeleteCache()
        Directory.Delete(GetStartCashDirectory, True)
    End Function

    Public Structure CachedAssemblyInfo
        Public DisplayName As String
        Public Version As String
        Public Culture As String
        Public URL As String
        Public MVID As String

        Public PublicKeyToken As String
        Public LocalCacheDirectory As String

        Public Sub New(ByVal cacheDirectory As String)
            Dim iniFile As String = Path.Combine(cacheDirectory, "__AssemblyInfo__.ini")
            Me.LocalCacheDirectory = cacheDirectory
            Me.URL = GetString("AssemblyInfo", "URL", "", iniFile)
            Me.MVID = GetString("AssemblyInfo", "MVID", "", iniFile)
            Dim fullname As String = GetString("AssemblyInfo", "DisplayName", "", iniFile)
            Try
                Dim s() As String = Split(fullname, ",")
                Me.DisplayName = s(0)
                Me.Version = Split(s(1), "=")(1)
                Me.Culture = Split(s(2), "=")(1)
                Me.PublicKeyToken = Split(s(3), "=")(1)
            Catch ex As Exception

            End Try
        End Sub

        Private Function GetString(ByVal Section As String, ByVal Key As String, ByVal sDefault As String, ByVal strFilename As String) As String
            Dim strTemp As New StringBuilder(256)
            Dim iLength As Integer
            ' The call returns the number of characters copied, so values longer than the
            ' 256-character buffer come back truncated.
            iLength = GetPrivateProfileString(Section, Key, sDefault, strTemp, strTemp.Capacity, strFilename)
            ' When nothing is read, GetString is never assigned and returns Nothing rather than an
            ' empty string.
            If iLength > 0 Then
                GetString = Left$(strTemp.ToString, iLength)
            End If
        End Function
    End Structure

End Class
