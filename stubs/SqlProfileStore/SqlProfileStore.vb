''' <summary>
''' Stand-in for the SQL Server profile store: keeps members' profile values in the site's SQLite database
''' (src/App_Data/schema.sql). Only reading and writing values works; the rest throws NotSupportedException.
''' </summary>
Public Class SqlProfileStore
    Inherits ProfileProvider

    Private connection As ConnectionStringSettings

    ''' <summary>
    ''' The application name is fixed at "/" in this stub, and any applicationName attribute in
    ''' web.config is ignored, unlike SqlProfileProvider, which reads it and defaults to the
    ''' application's virtual path.
    ''' </summary>
    Public Overrides Property ApplicationName As String = "/"

    Public Overrides Sub Initialize(ByVal name As String, ByVal config As NameValueCollection)
        MyBase.Initialize(name, config)
        ' An unknown connection string name is not checked here: connection is left Nothing and
        ' the first query fails instead, unlike SqlProfileProvider, which throws a
        ' ProviderException during Initialize.
        connection = ConfigurationManager.ConnectionStrings(config("connectionStringName"))
    End Sub

    Private Function Command(ByVal sql As String, ByVal context As SettingsContext, ByVal ParamArray values() As Object) As DbCommand
        Dim conn = DbProviderFactories.GetFactory(connection.ProviderName).CreateConnection()
        conn.ConnectionString = connection.ConnectionString
        conn.Open()
        Dim cmd = conn.CreateCommand()
        cmd.CommandText = sql
        For Each value In {context("UserName"), ApplicationName}.Concat(values)
            Dim parameter = cmd.CreateParameter()
            parameter.Value = If(value, DBNull.Value)
            cmd.Parameters.Add(parameter)
        Next
        Return cmd
    End Function

    Public Overrides Function GetPropertyValues(ByVal context As SettingsContext, ByVal collection As SettingsPropertyCollection) As SettingsPropertyValueCollection
        Dim values As New SettingsPropertyValueCollection()
        For Each prop As SettingsProperty In collection
            values.Add(New SettingsPropertyValue(prop))
        Next
        Using cmd = Command("SELECT Name, Value FROM Profiles WHERE Username = ? AND ApplicationName = ?", context),
              reader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            While reader.Read()
                Dim value = values(reader.GetString(0))
                If value IsNot Nothing Then value.SerializedValue = reader.GetValue(1)
            End While
        End Using
        Return values
    End Function

    Public Overrides Sub SetPropertyValues(ByVal context As SettingsContext, ByVal collection As SettingsPropertyValueCollection)
        For Each value As SettingsPropertyValue In collection
            If value.IsDirty Then
                Using cmd = Command("INSERT OR REPLACE INTO Profiles VALUES (?, ?, ?, ?)", context, value.Name, value.SerializedValue)
                    cmd.ExecuteNonQuery()
                    cmd.Connection.Close()
                End Using
            End If
        Next
    End Sub

    Public Overrides Function DeleteProfiles(ByVal profiles As ProfileInfoCollection) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function DeleteProfiles(ByVal usernames As String()) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function DeleteInactiveProfiles(ByVal authenticationOption As ProfileAuthenticationOption, ByVal userInactiveSinceDate As Date) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetNumberOfInactiveProfiles(ByVal authenticationOption As ProfileAuthenticationOption, ByVal userInactiveSinceDate As Date) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetAllProfiles(ByVal authenticationOption As ProfileAuthenticationOption, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByRef totalRecords As Integer) As ProfileInfoCollection
        Throw New NotSupportedException()
    End Function

    Public Overrides Function GetAllInactiveProfiles(ByVal authenticationOption As ProfileAuthenticationOption, ByVal userInactiveSinceDate As Date, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByRef totalRecords As Integer) As ProfileInfoCollection
        Throw New NotSupportedException()
    End Function

    Public Overrides Function FindProfilesByUserName(ByVal authenticationOption As ProfileAuthenticationOption, ByVal usernameToMatch As String, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByRef totalRecords As Integer) As ProfileInfoCollection
        Throw New NotSupportedException()
    End Function

    Public Overrides Function FindInactiveProfilesByUserName(ByVal authenticationOption As ProfileAuthenticationOption, ByVal usernameToMatch As String, ByVal userInactiveSinceDate As Date, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByRef totalRecords As Integer) As ProfileInfoCollection
        Throw New NotSupportedException()
    End Function

End Class
