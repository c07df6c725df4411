' Searches and validates ship-to codes in two stores: the local SQL Server Compact table
' tbReceiptShipTo, and the ship_to_addr table on the SQL Server reached through
' g_strSQLConnectionString. Both search methods return a DataTable named "ReceiptShipTo" with
' columns ShipToCode and Name. The server query trims and aliases its columns to match, so callers
' can bind either result the same way. Searches are prefix matches on the code and, optionally,
' the name; the Check methods test for one exact code.
Imports Symbol.RFID3.Device
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Public Class clsDBShipTo

    ''' <summary>
    ''' Get the ship to in the SQL Compact
    ''' </summary>
    Public Shared Function GetShipToCE(ByVal strShipToCode As String, ByVal strShipToDesc As String) As DataTable
        Dim dt As DataTable
        Try
            ' Each value gets "%" appended, making this a prefix search: code "AB" matches "AB",
            ' "AB12" and "ABX", and an empty code becomes "%" and matches every row. The name
            ' filter is appended only when strShipToDesc is non-empty, and strShipToDesc must not
            ' be Nothing because its Length is read.
            Dim strSQL As String = "SELECT [ShipToCode], [Name] FROM [tbReceiptShipTo] WHERE ShipToCode LIKE @ShipToCode"

            If strShipToDesc.Length > 0 Then
                strSQL += " AND [Name] LIKE @Name"
            End If

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    sqlcmd.Parameters.Add(New SqlCeParameter("@ShipToCode", strShipToCode & "%"))
                    ' The @Name parameter is added under the same test that appended "AND [Name]
                    ' LIKE @Name". The two tests must stay in step so that the command text and
                    ' the parameter list agree.
                    If strShipToDesc.Length > 0 Then
                        sqlcmd.Parameters.Add(New SqlCeParameter("@Name", strShipToDesc & "%"))
                    End If
                    Using sqlda As SqlCeDataAdapter = New SqlCeDataAdapter(sqlcmd)

                        dt = New DataTable("ReceiptShipTo")
                        sqlda.Fill(dt)
                    End Using
                End Using
                sqlconn.Close()
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBShipTo.GetShipTo: Error retrieving data from table ""ReceiptShipTo"": " & ex.Message, ex)
        End Try
        Return dt
    End Function


    Public Shared Function CheckShipToCE(ByVal strShipToCode As String) As Boolean
        Try
            ' Looks for an exact, untrimmed match on ShipToCode in the local table and returns
            ' True for one or more matching rows.
            Dim sqlstm As String = "SELECT Count(ShipToCode) FROM tbReceiptShipTo WHERE ShipToCode=@ShipToCode"

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(sqlstm, sqlconn)
                    sqlcmd.Parameters.Add(New SqlCeParameter("@ShipToCode", strShipToCode))
                    Dim intCount As Integer = sqlcmd.ExecuteScalar
                    If intCount > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBShipTo.CheckShipTo: Error: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get all the ship to from SQL
    ''' </summary>
    Public Shared Function GetShipToSQL(ByVal strShipToCode As String, ByVal strShipToDesc As String) As DataTable
        Dim dt As DataTable
        Try
            ' Trimming in both the select list and the WHERE clause lets a padded server value
            ' such as "AB  " display and compare as "AB". Only rows whose site_id is the single
            ' listed value are searched.
            Dim strSQL As String = "SELECT LTRIM(RTRIM(ship_to_code)) as [ShipToCode], LTRIM(RTRIM(name)) as [Name]"
            strSQL += " FROM DBSpcde.[dbo].[ship_to_addr]"
            strSQL += " WHERE site_id IN ('DFES')"
            strSQL += " AND LTRIM(RTRIM(ship_to_code)) LIKE @ShipToCode"

            If strShipToDesc.Length > 0 Then
                strSQL += " AND LTRIM(RTRIM(name)) LIKE @Name"
            End If

            Using sqlconn As SqlConnection = New SqlConnection(g_strSQLConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCommand = New SqlCommand(strSQL, sqlconn)
                    sqlcmd.Parameters.Add(New SqlParameter("@ShipToCode", strShipToCode & "%"))
                    If strShipToDesc.Length > 0 Then
                        sqlcmd.Parameters.Add(New SqlParameter("@Name", strShipToDesc & "%"))
                    End If
                    Using sqlda As SqlDataAdapter = New SqlDataAdapter(sqlcmd)

                        dt = New DataTable("ReceiptShipTo")
                        sqlda.Fill(dt)
                    End Using
                End Using
                sqlconn.Close()
            End Using
        Catch ex As SqlException
            ' Only SqlException is wrapped here. Any other exception, such as one from reading
            ' Length on a Nothing description, propagates unchanged.
            Throw New ApplicationException("clsDBShipTo.GetShipToSQL: Error retrieving data from table ""ReceiptShipTo"": " & ex.Message, ex)
        End Try
        Return dt
    End Function

    Public Shared Function CheckShipToSQL(ByVal strShipToCode As String) As Boolean
        Try
            ' Requires an exact match against the trimmed server code. Unlike GetShipToSQL, it
            ' applies no site_id filter, so a code found under any site counts.
            Dim sqlstm As String = "SELECT Count(LTRIM(RTRIM(ship_to_code))) "

            sqlstm += " FROM DBSpcde.[dbo].[ship_to_addr]"
            sqlstm += " WHERE LTRIM(RTRIM(ship_to_code))=@ShipToCode"

            Using sqlconn As SqlConnection = New SqlConnection(g_strSQLConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCommand = New SqlCommand(sqlstm, sqlconn)
                    sqlcmd.Parameters.Add(New SqlParameter("@ShipToCode", strShipToCode))
                    Dim intCount As Integer = sqlcmd.ExecuteScalar
                    If intCount > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using
        Catch ex As SqlException
            Throw New ApplicationException("clsDBShipTo.CheckShipToSQL: Error: " & ex.Message, ex)
        End Try
    End Function

End Class
