' Shared helpers for connection strings, CSV output and number parsing. GetSQLServerDetails splits
' a SQL Server connection string into a clsSQLServerDetails object, and BuildSQLConnectionString
' joins one back, so the two round-trip server, port, database, user and password. CreateCSVFile
' writes text to a file. CreateCSVFileUNCPath first remaps a network drive using credentials from
' module-level settings. CSVField quotes values for such content, and ParseDecimal reads numbers
' with 0 as the fallback.
Imports OpenNETCF.Net
Imports System.IO

Public Class clsMethods

    Public Shared Function GetSQLServerDetails(ByVal strConn As String) As clsSQLServerDetails

        Dim objSQLServerDetails As clsSQLServerDetails = New clsSQLServerDetails
        Dim strDataArray() As String
        Dim strDatabaseArray() As String
        Dim strSQLServerArray() As String
        Dim strUsernameArray() As String
        Dim strPasswordArray() As String
        Dim strPortArray() As String

        Dim strConnDBase As String
        Dim strConnSQLServer As String
        Dim strConnPassword As String
        Dim strConnUsername As String
        Dim intCnt As Integer

        strDataArray = Split(strConn, ";")

        ' Segments are matched by substring, so key order does not matter. A later segment with
        ' the same key replaces an earlier one.
        For intCnt = 0 To strDataArray.Length - 1
            If InStr(strDataArray(intCnt), "Data Source") > 0 Then
                strConnSQLServer = strDataArray(intCnt)
            ElseIf InStr(strDataArray(intCnt), "Initial Catalog") > 0 Then
                strConnDBase = strDataArray(intCnt)
            ElseIf InStr(strDataArray(intCnt), "User ID") > 0 Then
                strConnUsername = strDataArray(intCnt)
            ElseIf InStr(strDataArray(intCnt), "Password") > 0 Then
                strConnPassword = strDataArray(intCnt)
            End If
        Next

        ' Element 1 is the text after the first '=', so Data Source=srv,1433 gives srv,1433. A key
        ' missing from the string leaves its variable unset, and the lookup of element 1 then
        ' fails with an exception.
        strSQLServerArray = Split(strConnSQLServer, "=")
        strDatabaseArray = Split(strConnDBase, "=")
        strUsernameArray = Split(strConnUsername, "=")
        strPasswordArray = Split(strConnPassword, "=")

        ' The server part must carry a ',port' suffix: srv,1433 gives name srv and port 1433.
        ' Without a comma, element 1 does not exist and this line throws.
        strPortArray = Split(strSQLServerArray(1), ",")

        objSQLServerDetails.SQLServerName = strPortArray(0)
        objSQLServerDetails.SQLPort = strPortArray(1)

        objSQLServerDetails.SQLDatabaseName = strDatabaseArray(1)
        objSQLServerDetails.SQLUsername = strUsernameArray(1)
        objSQLServerDetails.SQLPassword = strPasswordArray(1)

        Return objSQLServerDetails

    End Function

    Public Shared Function BuildSQLConnectionString(ByVal objSQLDetails As clsSQLServerDetails) As String

        Dim strConn As String = ""

        ' Produces the layout GetSQLServerDetails reads back. The added Persist Security Info=True
        ' matches none of that parser's keys, so it is ignored there.
        strConn = "Data Source=" & objSQLDetails.SQLServerName & _
            "," & objSQLDetails.SQLPort & _
            ";Initial Catalog=" & objSQLDetails.SQLDatabaseName & _
            ";Persist Security Info=True;User ID=" & objSQLDetails.SQLUsername & _
            ";Password=" & objSQLDetails.SQLPassword

        Return strConn

    End Function

    Public Shared Sub CreateCSVFileUNCPath(ByVal strCSVContent As String, _
                                           ByVal strDestinationFilePath As String, _
                                           ByVal blnAppend As Boolean)

        'UnMap drive 
        Try
            ' Drops any earlier mapping of the local drive name first. Any error here is swallowed
            ' so that the remap below still runs.
            Network.Disconnect(g_strLocalDriveMapName, True)
        Catch ex As Exception
        End Try

        'Map drive 
        Dim strUsername As String
        Dim strPassword As String
        Dim strRootPath As String

        strUsername = g_strExportFolderDomain & "\" & g_strExportFolderUsername
        strPassword = g_strExportFolderPassword
        strRootPath = g_strExportFolderUNCPath

        ' strDestinationFilePath below is not built from the mapped drive name, so the caller
        ' passes the full path.
        Network.MapDrive(IntPtr.Zero, strRootPath, g_strLocalDriveMapName, strUsername, strPassword)

        '****************************
        'Create csv file 
        Using sw As StreamWriter = New StreamWriter(strDestinationFilePath, blnAppend)
            sw.Write(strCSVContent)
            sw.Dispose()
            sw.Close()
        End Using

    End Sub

    Public Shared Sub CreateCSVFile(ByVal strCSVContent As String, _
                                    ByVal strDestinationFilePath As String, _
                                    ByVal blnAppend As Boolean)

        Using sw As StreamWriter = New StreamWriter(strDestinationFilePath, blnAppend)
            sw.Write(strCSVContent)
            sw.Dispose()
            sw.Close()
        End Using

    End Sub

    ''' <summary>
    ''' One CSV field: a value holding a comma, a quote or a line break goes in double quotes with
    ''' its quotes doubled, so Hose, 30m stays one field; any other value is written as it is.
    ''' </summary>
    Public Shared Function CSVField(ByVal strValue As String) As String
        ' Nothing comes back unchanged. A value such as a"b becomes "a""b" wrapped in outer
        ' quotes.
        If strValue Is Nothing OrElse strValue.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return strValue
        Return """" & strValue.Replace("""", """""") & """"
    End Function

    Public Shared Function ParseDecimal(ByVal strValue As String) As Decimal

        Dim decValue As Decimal = 0

        Try
            ' Parses with the current culture. Nothing, empty, non-numeric or out-of-range text
            ' all end up as 0, so a failed parse reads the same as a real zero.
            decValue = Decimal.Parse(strValue)
        Catch ex As Exception
            decValue = 0
        End Try

        Return decValue
    End Function

End Class
