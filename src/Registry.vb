' Static helpers that read raw registry values through coredll.dll P/Invoke and decode them as
' UTF-16 strings or 32-bit integers. GetValue opens the key, asks for the value's size, then fills
' a buffer of that size, and always closes the key. The typed getters swallow any exception and
' return an empty string or zero when the value is missing or unreadable.
Imports System
Imports System.Runtime.InteropServices
Public Class Registry

    ''' <summary>
    ''' Private constructor: the class is used only through its Shared members.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "Enum"

    ''' <summary>
    ''' These are the Windows predefined root handles (HKEY_USERS, HKEY_CLASSES_ROOT,
    ''' HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE), passed directly as RegOpenKeyEx's hKey.
    ''' </summary>
    Public Enum RootKey As Integer
        Users = &H80000003
        ClassesRoot = &H80000000
        CurrentUser = &H80000001
        LocalMachine = &H80000002
    End Enum

#End Region

#Region "Methods"

    Public Shared Function GetString(ByVal root As RootKey, ByVal keyName As String, ByVal valueName As String) As String

        Dim retval As String = String.Empty
        Try
            Dim bytes() As Byte = GetValue(root, keyName, valueName)
            If bytes IsNot Nothing Then
                ' The whole buffer is decoded, so a string value keeps any trailing null
                ' characters it was stored with.
                retval = System.Text.Encoding.Unicode.GetString(bytes, 0, bytes.Length)
            End If
        Catch
        End Try
        Return retval

    End Function

    Public Shared Function GetInt(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As Integer
        Dim result As Integer = 0

        Try
            Dim bytes() As Byte = GetValue(rootKey, keyName, valueName)
            If bytes IsNot Nothing Then
                ' Reads the first four bytes; a shorter buffer throws, and the Catch leaves the
                ' result at 0.
                result = BitConverter.ToInt32(bytes, 0)
            End If
        Catch
        End Try

        Return result
    End Function

    Public Shared Function GetValue(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As Byte()
        Dim data() As Byte = Nothing
        Dim hKey As Int32 = 0
        Dim dataSize As Int32
        Dim valueType As Int32

        Try
            If WinApi.RegOpenKeyEx(rootKey, keyName, 0, 0, hKey) = 0 Then
                dataSize = 0
                ' The first call passes no buffer, so only dataSize is filled with the value's
                ' byte length; a missing value leaves it 0 and data stays Nothing.
                WinApi.RegQueryValueEx(hKey, valueName, 0, valueType, Nothing, dataSize)
                If dataSize <> 0 Then
                    ReDim data(dataSize - 1)
                    WinApi.RegQueryValueEx(hKey, valueName, 0, valueType, data, dataSize)
                End If
            End If
        Finally
            ' hKey stays 0 when the open fails, so the key is closed only after a successful open,
            ' even if a query throws.
            If hKey <> 0 Then
                WinApi.RegCloseKey(hKey)
            End If
        End Try

        Return data
    End Function

#End Region

#Region "WinApi"

    Public Class WinApi

        <DllImport("coredll.dll", EntryPoint:="RegOpenKeyEx")> Public Shared Function RegOpenKeyEx(ByVal hKey As Int32, ByVal lpSubKey As String, ByVal ulOptions As Int32, ByVal samDesired As Int32, ByRef phkResult As Int32) As Int32 : End Function
        <DllImport("coredll.dll", EntryPoint:="RegCloseKey")> Public Shared Function RegCloseKey(ByVal hKey As Int32) As Int32 : End Function
        <DllImport("coredll.dll", EntryPoint:="RegQueryValueEx")> Public Shared Function RegQueryValueEx(ByVal hKey As Int32, ByVal lpValueName As String, ByVal lpReserved As Int32, ByRef lpType As Int32, ByVal lpData() As Byte, ByRef lpcbData As Int32) As Int32 : End Function

    End Class

#End Region

End Class
