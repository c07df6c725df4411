' Decides whether a combination of entity, cost centre, account, fund and project is a valid
' account link. The check runs either against the local SQL Server Compact table
' tbValidAccountLink or against the ldr_acct table on the SQL Server behind
' g_strSQLConnectionString. Each version counts the matching rows and returns True when the count
' is above zero. The server version adds fixed status, type and account-range filters that the
' local version lacks, so the two can disagree for the same input.
Imports System.Data.SqlClient
Imports System.data.SqlServerCe

Public Class clsDBValidAccountLink
    ''' <summary>
    ''' Check whether the account link is valid in the SQL CE
    ''' </summary>
    Public Shared Function CheckValidAccountLinkCE(ByVal strEntity As String, ByVal strCostCentre As String, ByVal strAccount As String, ByVal strFund As String, ByVal strProject As String) As Boolean
        Try
            ' All five values must match. Project is compared as varbinary, so that match is byte
            ' for byte and case-sensitive: "p1" does not match "P1". The other four columns use
            ' the database's ordinary string comparison.
            Dim strSQL As String = "SELECT Count(LDREntityID) FROM tbValidAccountLink WHERE LDREntityID=@LDREntityID AND CostCentre=@CostCentre AND Account=@Account AND Fund=@Fund AND CAST(Project as varbinary(100)) = CAST(@Project as varbinary(100))"
            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    sqlcmd.Parameters.Add(New SqlCeParameter("@LDREntityID", strEntity))
                    sqlcmd.Parameters.Add(New SqlCeParameter("@CostCentre", strCostCentre))
                    sqlcmd.Parameters.Add(New SqlCeParameter("@Account", strAccount))
                    sqlcmd.Parameters.Add(New SqlCeParameter("@Fund", strFund))
                    sqlcmd.Parameters.Add(New SqlCeParameter("@Project", strProject))
                    Dim intCount As Integer = sqlcmd.ExecuteScalar

                    If intCount > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBValidAccountLink.CheckValidAccountLink: Error: " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Check whether the account link is valid in the SQL
    ''' </summary>
    Public Shared Function CheckValidAccountLinkSQL(ByVal strEntity As String, ByVal strCostCentre As String, ByVal strAccount As String, ByVal strFund As String, ByVal strProject As String) As Boolean
        Try
            ' Besides matching the five trimmed values, a row must meet four fixed conditions. It
            ' needs status 'O', the single listed entity, type 'A' or 'E', and an account inside
            ' the inclusive BETWEEN range or among the four listed values. The entity argument
            ' therefore has to equal that listed entity for the check to succeed.
            Dim strSQL As String = "SELECT Count(LTRIM(RTRIM(ldr_entity_id)))"
            strSQL += " FROM DBSglep..ldr_acct"
            strSQL += " WHERE acct_status_code='O'"
            strSQL += " AND ldr_entity_id IN ('DFES')"
            strSQL += " AND acct_type_code IN ('A','E')"
            strSQL += " AND (account BETWEEN '250' 	AND '300' OR account IN ('784','785','792','793'))"
            strSQL += " AND LTRIM(RTRIM(ldr_entity_id)) =@LDREntityID AND LTRIM(RTRIM(cost_centre))=@CostCentre AND LTRIM(RTRIM(account))=@Account "
            strSQL += " AND LTRIM(RTRIM(fund))=@Fund AND LTRIM(RTRIM(project))=@Project"

            Using sqlconn As SqlConnection = New SqlConnection(g_strSQLConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCommand = New SqlCommand(strSQL, sqlconn)
                    sqlcmd.Parameters.Add(New SqlParameter("@LDREntityID", strEntity))
                    sqlcmd.Parameters.Add(New SqlParameter("@CostCentre", strCostCentre))
                    sqlcmd.Parameters.Add(New SqlParameter("@Account", strAccount))
                    sqlcmd.Parameters.Add(New SqlParameter("@Fund", strFund))
                    sqlcmd.Parameters.Add(New SqlParameter("@Project", strProject))
                    Dim intCount As Integer = sqlcmd.ExecuteScalar

                    If intCount > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using
        Catch ex As SqlException
            ' Only SqlException is wrapped here; other exceptions propagate unchanged.
            Throw New ApplicationException("clsDBValidAccountLink.CheckValidAccountLinkSQL: Error: " & ex.Message, ex)
        End Try
    End Function
End Class
