Imports Microsoft.Win32

Namespace ODBC

    ''' <summary>
    ''' The MySQL ODBC driver and the DSNs made for it, as the ODBC driver manager keeps them in the
    ''' registry (SOFTWARE\ODBC).
    ''' </summary>
    Public Class DSN

        Private Const MySQLDriver As String = "MySQL ODBC 3.51 Driver"

        ''' <summary>Says whether the MySQL ODBC 3.51 driver is installed, and puts its driver file in driver.</summary>
        Public Function checkMySQLDriver(ByRef driver As String) As Boolean
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBCINST.INI\" & MySQLDriver)
                If key Is Nothing Then Return False
                driver = CStr(key.GetValue("Driver", ""))
                Return driver <> ""
            End Using
        End Function

        ''' <summary>Registers, or replaces, the user DSN dsnName for the driver with these connection values.</summary>
        Public Function MakeMySQLDSN(ByVal database As String, ByVal dsnName As String, ByVal description As String, ByVal driver As String, _
                                     ByVal user As String, ByVal password As String, ByVal server As String, ByVal port As String, _
                                     ByVal [option] As Integer, ByVal extra As String) As Boolean
            Try
                Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\ODBC\ODBC.INI\" & dsnName)
                    key.SetValue("Driver", driver.Trim)
                    key.SetValue("DESCRIPTION", description)
                    key.SetValue("DATABASE", database)
                    key.SetValue("SERVER", server)
                    key.SetValue("PORT", port)
                    key.SetValue("UID", user)
                    key.SetValue("PWD", password)
                    key.SetValue("OPTION", [option].ToString)
                    key.SetValue("STMT", extra)
                End Using
                Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources")
                    key.SetValue(dsnName, MySQLDriver)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
