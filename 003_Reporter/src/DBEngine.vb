Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml

''' <summary>
''' Database functions
''' </summary>
Public Class DBEngine
    ' Declarations
    Public Shared ConnectionString As String = String.Empty ' Class based connection string used throughout this application
    Private Shared SettingsFile As String = Application.StartupPath & "\DBEngine.settings"
    Public Shared CurrentUser As String = String.Empty ' Name of current user
    Public Shared LastError As String = String.Empty ' Last error discription
    Public Shared LogChanges As Boolean = False


    Public Shared Function BuildConnectionString(ByVal Server As String, ByVal Database As String, _
                                                 ByVal Username As String, ByVal Password As String) As String
        ' Assemble connection string to server and database
        Try
            ' Database defaults to Master when Nothing is passed, so GetDatabases can connect
            ' before a database is chosen. The builder quotes a value that holds ";" or spaces,
            ' and the extract functions below read the values back through it.
            Dim Builder As New SqlConnectionStringBuilder
            Builder.DataSource = Server
            Builder.InitialCatalog = IIf(Database Is Nothing, "Master", Database)
            Builder.UserID = Username
            Builder.Password = Password
            Builder.IntegratedSecurity = False
            Builder.PersistSecurityInfo = False
            Return Builder.ConnectionString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Public Shared Function Server() As String
        ' Extract Server from connection string
        ' The builder reads Server or any of its synonyms, such as Data Source.
        Return New SqlConnectionStringBuilder(ConnectionString).DataSource
    End Function

    ''' <summary>
    ''' This accepts User, Uid and User ID.
    ''' </summary>
    Public Shared Function Username() As String
        ' Extract user from connection string
        Return New SqlConnectionStringBuilder(ConnectionString).UserID
    End Function

    ''' <summary>
    ''' This accepts Password or Pwd.
    ''' </summary>
    Public Shared Function Password() As String
        ' Extract password from connection string
        Return New SqlConnectionStringBuilder(ConnectionString).Password
    End Function

    Public Shared Function DatabaseName() As String
        ' Extract database name from connection string
        Dim sRes As String = String.Empty
        Try
            sRes = New SqlConnectionStringBuilder(ConnectionString).InitialCatalog
        Catch ex As Exception
            sRes = String.Empty
        End Try
        Return sRes
    End Function

    ''' <summary>
    ''' On failure this stores the message in LastError, shows it and returns False, so callers need
    ''' no Try.
    ''' </summary>
    Public Shared Function TestConnection() As Boolean
        ' Test connection with connection string
        Dim conn As Object = Nothing
        conn = New SqlConnection(ConnectionString)
        Try
            conn.Open()
            conn.Close()
            conn.Dispose()
            Return True
        Catch ex As Exception
            LastError = ex.Message
            MessageBox.Show(LastError, "Error connecting to database", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This builds its own connection string against Master instead of using ConnectionString, so
    ''' it works before a database is set. On failure it shows the error and returns the rows read
    ''' so far, or an empty list.
    ''' </summary>
    Public Shared Function GetDatabases(ByVal Server, ByVal Username, ByVal Password) As ArrayList
        ' Get all databases installed on the server
        ' For backwards compatiblity reasons the return value is an arraylist
        Dim oReturn As New ArrayList

        Dim conn As Object = Nothing
        Dim com As Object = Nothing
        Dim result As Object = Nothing
        ' Whole names in this list are excluded.
        Dim lb As String = "master,model,msdb,tempdb,information_schema,cdcol,mysql"

        Dim ConnStr As String = BuildConnectionString(Server, Nothing, Username, Password)

        Try
            conn = New SqlConnection(ConnStr)
            com = New SqlCommand("sp_databases", conn)
            conn.Open()
            result = com.ExecuteReader
            Do While result.Read
                If Array.IndexOf(lb.Split(","c), result(0)) = -1 Then
                    oReturn.Add(result(0))
                End If
            Loop
        Catch ex As Exception
            LastError = ex.Message
            MessageBox.Show(LastError, "Error connecting to database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' result and conn are still Nothing if the connection failed. Each cleanup has its own
            ' Try, so a failure closing the reader does not prevent the connection from being
            ' closed.
            Try
                result.Close()
            Catch ex As Exception
            End Try
            Try
                conn.Close()
                conn.Dispose()
            Catch ex As Exception
            End Try
        End Try
        Return oReturn

    End Function

    Public Shared Sub Load()
        ' Get connection information from settings file
        ' The setting file for this module is DBEngine.settings
        Try
            Dim oDs As New DataSet
            ' This expects the layout Save writes: first table, first row, with columns Server,
            ' Database, Username and Password.
            oDs.ReadXml(SettingsFile)
            Dim dr As DataRow = oDs.Tables(0).Rows(0)
            ConnectionString = BuildConnectionString(dr("Server"), dr("Database"), dr("Username"), dr("Password"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Loading DBEngine", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' A missing file is written from the current ConnectionString, which is empty at
            ' first start. A file that exists but does not read is left as it is.
            If Not File.Exists(SettingsFile) Then Save()
        End Try
    End Sub

    Public Shared Sub Save()
        ' Save connection information to settings file
        Try
            ' The old file is removed before the new one is written. If the write below fails, no
            ' settings file remains.
            File.Delete(SettingsFile)
            Dim oDoc As New XmlDocument
            With oDoc

                Dim oRoot As XmlElement = .CreateElement("DBEngine")
                ' A new document has no DocumentElement, so InsertAfter with a Nothing reference
                ' inserts the element first, making it the root.
                oDoc.InsertAfter(oRoot, oDoc.DocumentElement)

                Dim oE As XmlElement = .CreateElement("Server")
                ' The values are read back from ConnectionString, so Save stores only what Load or
                ' BuildConnectionString last assigned.
                oE.InnerText = DBEngine.Server
                oRoot.AppendChild(oE)

                oE = .CreateElement("Username")
                oE.InnerText = DBEngine.Username
                oRoot.AppendChild(oE)

                oE = .CreateElement("Password")
                oE.InnerText = DBEngine.Password
                oRoot.AppendChild(oE)

                oE = .CreateElement("Database")
                oE.InnerText = DBEngine.DatabaseName
                oRoot.AppendChild(oE)

                .Save(SettingsFile)
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving DBEngine", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Shared Function GetReportDataSources() As ArrayList
        ' Get SQL views used for reports and rqry
        Dim oReturn As New ArrayList

        Dim conn As Object = Nothing
        Dim com As Object = Nothing
        Dim result As Object = Nothing
        Dim lb As String = "master,model,msdb,tempdb,information_schema,cdcol,mysql"
        ' Only views whose names start with rqry are listed, in name order.
        Dim SQL As String = "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE = 'VIEW' AND TABLE_NAME LIKE 'rqry%' ORDER BY TABLE_NAME"

        Try
            conn = New SqlConnection(ConnectionString)
            com = New SqlCommand(SQL, conn)
            conn.Open()
            result = com.ExecuteReader
            Do While result.Read
                ' Mid is 1-based, so Mid(name, 5) removes the four-character rqry prefix, e.g.
                ' rqrySales becomes Sales.
                If Not lb.Contains(result(0)) Then
                    ' ignore system databases
                    oReturn.Add(Mid(result(0), 5))
                End If
            Loop
        Catch ex As Exception
            LastError = ex.Message
            MessageBox.Show(LastError, "Error connecting to database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Try
                result.Close()
            Catch ex As Exception
            End Try
            Try
                conn.Close()
                conn.Dispose()
            Catch ex As Exception
            End Try
        End Try
        Return oReturn

    End Function

End Class
