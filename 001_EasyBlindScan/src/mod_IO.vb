' Holds a registry helper that reads and writes string values under a per-application key in the
' hive chosen by reg_key_location. Both methods fill working_path from the application title when
' it is empty, so whichever runs first fixes the path for later calls. Read opens an existing key,
' while save creates missing key levels. Exceptions are caught in both and turned into an empty
' string or False. Option Strict Off permits the implicit Object-to-String conversions on registry
' values.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports Newtonsoft.Json.Linq

Module mod_IO

#Region "CLASS REGEDIT"
    ''' <summary>
    ''' Set reg_key_location, and optionally working_path and default_value, before calling. An
    ''' unset location is Current_User, the enum's zero value.
    ''' </summary>
    Public Class IO_REGEDIT
        Public working_path As String
        Public default_value As Object
        Enum enum_regkeylocation
            Current_User
            Local_Machine
            Current_Config
        End Enum
        Public reg_key_location As enum_regkeylocation
        Public Function read_reg(ByVal value As String, Optional ByVal defaultValue As String = "") As String
            Try
                ' The path set here has no trailing backslash, unlike save_reg's; the registry
                ' treats both forms as the same key.
                If working_path = String.Empty Then
                    working_path = "Software\Obvitro-Software\" & My.Application.Info.Title
                End If
                Dim reg_key As Microsoft.Win32.RegistryKey
                Select Case reg_key_location
                    Case enum_regkeylocation.Current_User
                        ' OpenSubKey returns Nothing for a missing key, so GetValue below throws
                        ' and the caller gets an empty string instead of the default.
                        reg_key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(working_path, True)
                    Case enum_regkeylocation.Local_Machine
                        reg_key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(working_path, True)
                    Case enum_regkeylocation.Current_Config
                        reg_key = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(working_path, True)
                    Case Else
                        reg_key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(working_path, True)
                End Select
                ' An empty argument falls back to the default_value field, so an empty default
                ' cannot be requested while that field is set.
                If defaultValue = String.Empty Then
                    defaultValue = default_value
                End If
                ' GetValue returns defaultValue when the trimmed name does not exist under the
                ' key.
                Dim result As String = reg_key.GetValue(Trim(value), defaultValue)
                reg_key.Close()
                Return result
            Catch ex As Exception
                D("ERROR read_reg: " & Err.Description & vbCrLf & ex.StackTrace, DebugType.ShowError, 0)
                ' An empty result cannot be told apart from a stored empty value.
                Return String.Empty
            End Try
        End Function
        Public Function save_reg(ByVal name As String, ByVal value As String) As Boolean
            Try
                If working_path = String.Empty Then
                    working_path = "Software\Obvitro-Software\" & My.Application.Info.Title & "\"
                End If
                Dim reg_key As Microsoft.Win32.RegistryKey
                Select Case reg_key_location
                    Case enum_regkeylocation.Current_User
                        ' The hive root is used directly; CreateSubKey below opens or creates
                        ' working_path beneath it, writable.
                        reg_key = Microsoft.Win32.Registry.CurrentUser
                    Case enum_regkeylocation.Local_Machine
                        reg_key = Microsoft.Win32.Registry.LocalMachine
                    Case enum_regkeylocation.Current_Config
                        reg_key = Microsoft.Win32.Registry.CurrentConfig
                    Case Else
                        reg_key = Microsoft.Win32.Registry.CurrentUser
                End Select
                reg_key.CreateSubKey(working_path).SetValue(name, value)
                reg_key.Close()
                Return True
            Catch ex As Exception
                D("ERROR save_reg: " & Err.Description & vbCrLf & ex.StackTrace, DebugType.ShowError, 0)
                ' Any exception, such as denied write access to Local_Machine, yields False.
                Return False
            End Try
        End Function
    End Class
#End Region

End Module
