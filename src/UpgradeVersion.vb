' Declares the object graph an upgrade is described with: a database holds its version-tracking
' SQL and a list of versions, each version holds table entries or custom procedures, and each
' table holds column definitions and row records. The upgrade module walks this graph. It turns
' UpgradeField entries into CREATE TABLE or ALTER TABLE column text, checks existing columns
' against them with CompareColumn, and passes UpgradeProc delegates the open SQL Server Compact
' connection. The objects are plain holders filled by their constructors.
Imports System.Data

''' <summary>
''' Root of an upgrade description, passed whole to DoUpgradeDatabase together with a connection
''' string.
''' </summary>
Public Class UpgradeDatabase

    ''' <summary>
    ''' Run with ExecuteScalar; its result must be null, DBNull or a value whose text the Version
    ''' constructor can parse.
    ''' </summary>
    Public SelectVersionSql As String
    Public UpdateVersionSql As String
    Public InsertVersionSql As String
    ''' <summary>
    ''' May be given in any order, because versions are sorted before being applied and only those
    ''' above the stored version run.
    ''' </summary>
    Public Versions As UpgradeVersion()

    Public Sub New(ByVal SelectVersionSql As String, _
                   ByVal UpdateVersionSql As String, _
                   ByVal InsertVersionSql As String, _
                   ByVal ParamArray Versions As UpgradeVersion())
        Me.SelectVersionSql = SelectVersionSql
        Me.UpdateVersionSql = UpdateVersionSql
        Me.InsertVersionSql = InsertVersionSql
        Me.Versions = Versions
    End Sub

End Class

Public Class UpgradeVersion

    Public Version As Version
    Public Upgrades As UpgradeEntryVersion()

    ''' <summary>
    ''' The version string is parsed here, so a malformed value such as "1.x" throws when the
    ''' description is built, before any database work.
    ''' </summary>
    Public Sub New(ByVal Version As String, ByVal ParamArray Upgrades As UpgradeEntryVersion())
        Me.Version = New Version(Version)
        Me.Upgrades = Upgrades
    End Sub

End Class

''' <summary>
''' Base for the entries of a version; the upgrade module acts on UpgradeTable and UpgradeProc and
''' passes over any other subclass.
''' </summary>
Public MustInherit Class UpgradeEntryVersion
End Class


Public Class UpgradeTable
    Inherits UpgradeEntryVersion

    Public TableName As String
    Public Upgrades As UpgradeEntryTable()

    Public Sub New(ByVal TableName As String, ByVal ParamArray Upgrades As UpgradeEntryTable())
        Me.TableName = TableName
        Me.Upgrades = Upgrades
    End Sub

End Class

''' <summary>
''' Base for the entries inside a table; UpgradeField entries define columns and UpgradeRecord
''' entries define rows, and the module applies fields before records.
''' </summary>
Public MustInherit Class UpgradeEntryTable
End Class


Public Class UpgradeField
    Inherits UpgradeEntryTable

    Public FieldName As String
    Public FieldType As SqlDbType
    ''' <summary>
    ''' Precision is used as the length for character and binary types and as the checked value for
    ''' time types, as CompareColumn shows.
    ''' </summary>
    Public Precision As Integer
    Public PrecisionSpecified As Boolean
    Public Scale As Integer
    Public ScaleSpecified As Boolean
    Public IsPrimaryKey As Boolean
    Public IsNullable As Boolean
    Public DefaultValue As Object
    Public IsIdentity As Boolean

    ''' <summary>
    ''' A value of -1 for Precision or Scale means not given, so the matching flag stays False and
    ''' the field keeps 0.
    ''' </summary>
    Public Sub New(ByVal FieldName As String, _
                   ByVal FieldType As SqlDbType, _
                   Optional ByVal Precision As Integer = -1, _
                   Optional ByVal Scale As Integer = -1, _
                   Optional ByVal IsPrimaryKey As Boolean = False, _
                   Optional ByVal IsNullable As Boolean = False, _
                   Optional ByVal DefaultValue As Object = Nothing, _
                   Optional ByVal IsIdentity As Boolean = False)
        Me.FieldName = FieldName
        Me.FieldType = FieldType
        If Not Precision = -1 Then
            PrecisionSpecified = True
            Me.Precision = Precision
        End If
        If Not Scale = -1 Then
            ScaleSpecified = True
            Me.Scale = Scale
        End If
        Me.IsPrimaryKey = IsPrimaryKey
        Me.IsNullable = IsNullable
        Me.DefaultValue = DefaultValue
        Me.IsIdentity = IsIdentity
    End Sub

    ''' <summary>
    ''' Builds a column clause for CREATE TABLE in the order name, type, size, nullability, default,
    ''' identity, key; Decimal with Precision 10, Scale 2 and default 0D gives "[Price]
    ''' DECIMAL(10,2) NOT NULL DEFAULT 0".
    ''' </summary>
    Friend Function GetCreateTableColumnDefinition() As String

        Dim strText As String

        strText = "[" & FieldName & "] " & FieldType.ToString().ToUpper()
        ' Scale is written only together with Precision, so a scale given without a precision is
        ' left out of the text.
        If PrecisionSpecified And ScaleSpecified Then
            strText = strText & "(" & Precision & "," & Scale & ")"
        ElseIf PrecisionSpecified And Not ScaleSpecified Then
            strText = strText & "(" & Precision & ")"
        End If
        If IsNullable Then
            strText = strText & " NULL"
        Else
            strText = strText & " NOT NULL"
        End If
        If Not DefaultValue Is Nothing Then
            If TypeOf DefaultValue Is DBNull OrElse DefaultValue Is Nothing Then
                strText = strText & " DEFAULT NULL"
            ElseIf TypeOf DefaultValue Is String Then
                ' Embedded single quotes are doubled, so it's becomes 'it''s'.
                strText = strText & " DEFAULT '" & CStr(DefaultValue).Replace("'", "''") & "'"
            ElseIf TypeOf DefaultValue Is DateTime Then
                ' Dates are written as quoted text in a fixed 24-hour pattern that does not depend
                ' on the current culture.
                strText = strText & " DEFAULT '" & CDate(DefaultValue).ToString("yyyy-MM-dd HH:mm:ss") & "'"
            ElseIf TypeOf DefaultValue Is Boolean Then
                ' Booleans become 1 or 0 to suit a BIT column.
                If CBool(DefaultValue) Then strText = strText & " DEFAULT 1" Else strText = strText & " DEFAULT 0"
            ElseIf TypeOf DefaultValue Is Byte _
                    OrElse TypeOf DefaultValue Is SByte _
                    OrElse TypeOf DefaultValue Is Int16 _
                    OrElse TypeOf DefaultValue Is UInt16 _
                    OrElse TypeOf DefaultValue Is Int32 _
                    OrElse TypeOf DefaultValue Is UInt32 _
                    OrElse TypeOf DefaultValue Is Int64 _
                    OrElse TypeOf DefaultValue Is UInt64 _
                    OrElse TypeOf DefaultValue Is Single _
                    OrElse TypeOf DefaultValue Is Double _
                    OrElse TypeOf DefaultValue Is Decimal Then
                ' Invariant culture keeps the decimal point, so 1.5 stays 1.5 even where the local
                ' culture would write 1,5.
                strText = strText & " DEFAULT " & Convert.ToString(DefaultValue, Globalization.CultureInfo.InvariantCulture)
            Else
                ' Any other type is appended as its CStr text without quotes.
                strText = strText & " DEFAULT " & CStr(DefaultValue)
            End If
        End If
        ' Identity always starts at 1 and steps by 1.
        If IsIdentity Then
            strText = strText & " IDENTITY(1,1)"
        End If
        If IsPrimaryKey Then
            strText = strText & " PRIMARY KEY"
        End If
        Return strText

    End Function

    ''' <summary>
    ''' Builds the clause used for both ALTER TABLE ADD and ALTER TABLE ALTER COLUMN; it matches the
    ''' CREATE form except in how nullability is chosen.
    ''' </summary>
    Friend Function GetAlterTableColumnDefinition() As String

        Dim strText As String

        strText = "[" & FieldName & "] " & FieldType.ToString().ToUpper()
        If PrecisionSpecified And ScaleSpecified Then
            strText = strText & "(" & Precision & "," & Scale & ")"
        ElseIf PrecisionSpecified And Not ScaleSpecified Then
            strText = strText & "(" & Precision & ")"
        End If
        ' Without a default the column is always written as NULL whatever IsNullable says, since
        ' rows already in the table would have no value for a NOT NULL column; with a default,
        ' IsNullable decides.
        If Not DefaultValue Is Nothing Then
            If IsNullable Then
                strText = strText & " NULL"
            Else
                strText = strText & " NOT NULL"
            End If
        Else
            strText = strText & " NULL"
        End If
        If Not DefaultValue Is Nothing Then
            If TypeOf DefaultValue Is DBNull OrElse DefaultValue Is Nothing Then
                strText = strText & " DEFAULT NULL"
            ElseIf TypeOf DefaultValue Is String Then
                strText = strText & " DEFAULT '" & CStr(DefaultValue).Replace("'", "''") & "'"
            ElseIf TypeOf DefaultValue Is DateTime Then
                strText = strText & " DEFAULT '" & CDate(DefaultValue).ToString("yyyy-MM-dd HH:mm:ss") & "'"
            ElseIf TypeOf DefaultValue Is Boolean Then
                If CBool(DefaultValue) Then strText = strText & " DEFAULT 1" Else strText = strText & " DEFAULT 0"
            ElseIf TypeOf DefaultValue Is Byte _
                    OrElse TypeOf DefaultValue Is SByte _
                    OrElse TypeOf DefaultValue Is Int16 _
                    OrElse TypeOf DefaultValue Is UInt16 _
                    OrElse TypeOf DefaultValue Is Int32 _
                    OrElse TypeOf DefaultValue Is UInt32 _
                    OrElse TypeOf DefaultValue Is Int64 _
                    OrElse TypeOf DefaultValue Is UInt64 _
                    OrElse TypeOf DefaultValue Is Single _
                    OrElse TypeOf DefaultValue Is Double _
                    OrElse TypeOf DefaultValue Is Decimal Then
                strText = strText & " DEFAULT " & Convert.ToString(DefaultValue, Globalization.CultureInfo.InvariantCulture)
            Else
                strText = strText & " DEFAULT " & CStr(DefaultValue)
            End If
        End If
        If IsIdentity Then
            strText = strText & " IDENTITY(1,1)"
        End If
        If IsPrimaryKey Then
            strText = strText & " PRIMARY KEY"
        End If
        Return strText

    End Function

    ''' <summary>
    ''' Returns True when an existing column, given as one row from GetTableDescription, already
    ''' matches this definition; False makes the upgrade issue ALTER COLUMN. The default value is
    ''' not compared.
    ''' </summary>
    Friend Function CompareColumn(ByVal drColDef As DataRow) As Boolean

        ' Schema type names are lower-case, so the enum name is lower-cased to match (NVarChar
        ' gives nvarchar); Variant is checked apart because the schema names it sql_variant.
        If FieldType = SqlDbType.Variant And Not CStr(drColDef("datatype")) = "sql_variant" Then Return False
        If FieldType <> SqlDbType.Variant AndAlso Not CStr(drColDef("datatype")) = FieldType.ToString().ToLower() Then Return False
        Select Case FieldType
            Case SqlDbType.BigInt, _
                    SqlDbType.Bit, _
                    SqlDbType.DateTime, _
                    SqlDbType.Float, _
                    SqlDbType.Image, _
                    SqlDbType.Int, _
                    SqlDbType.Money, _
                    SqlDbType.NText, _
                    SqlDbType.Real, _
                    SqlDbType.UniqueIdentifier, _
                    SqlDbType.SmallDateTime, _
                    SqlDbType.SmallInt, _
                    SqlDbType.SmallMoney, _
                    SqlDbType.Text, _
                    SqlDbType.Timestamp, _
                    SqlDbType.TinyInt, _
                    SqlDbType.Variant, _
                    SqlDbType.Xml, _
                    SqlDbType.Date
                ' Nothing to test except datatype
            Case SqlDbType.Binary, _
                    SqlDbType.Char, _
                    SqlDbType.NChar, _
                    SqlDbType.NVarChar, _
                    SqlDbType.VarBinary, _
                    SqlDbType.VarChar
                ' For character and binary types Precision is compared with the maximum length, so
                ' NVarChar with Precision 50 matches a size of 50, while an unspecified Precision
                ' of 0 never matches.
                If Precision <> CInt(drColDef("size")) Then Return False
            Case SqlDbType.Time, SqlDbType.DateTime2, SqlDbType.DateTimeOffset
                ' For these time types Precision is checked against the schema's scale column.
                If Precision <> CInt(drColDef("scale")) Then Return False
            Case SqlDbType.Decimal
                If Precision <> CInt(drColDef("precision")) _
                        Or Scale <> CInt(drColDef("scale")) Then Return False
        End Select
        ' Nullability fails the match only when the column is NOT NULL but the field asks for
        ' NULL; a nullable column still matches a non-nullable field.
        If (drColDef("is_nullable").ToString().ToUpper() = "NO" And IsNullable) Then Return False
        ' is_identity comes from AUTOINC_NEXT with 0 for none, so any non-zero value counts as
        ' identity.
        If CBool(drColDef("is_identity")) <> IsIdentity Then Return False
        If CBool(drColDef("is_primary_key")) <> IsPrimaryKey Then Return False
        Return True

    End Function

End Class


''' <summary>
''' Describes one row to update or add: TestField and TestValue locate the row, UpdateField receives
''' UpdateValue, and AddIfNotExist inserts a row when none is found. With no TestField or TestValue,
''' UpdateField alone is used to check whether the row is there.
''' </summary>
Public Class UpgradeRecord
    Inherits UpgradeEntryTable

    Public TestField As String
    Public TestValue As Object
    Public UpdateField As String
    Public UpdateValue As Object
    Public AddIfNotExist As Boolean

    Public Sub New(ByVal TestField As String, _
                   ByVal TestValue As Object, _
                   ByVal UpdateField As String, _
                   ByVal UpdateValue As Object, _
                   ByVal AddIfNotExist As Boolean)
        Me.TestField = TestField
        Me.TestValue = TestValue
        Me.UpdateField = UpdateField
        Me.UpdateValue = UpdateValue
        Me.AddIfNotExist = AddIfNotExist
    End Sub

End Class


''' <summary>
''' Holds a caller-supplied routine that runs at its place among the version's entries, with the
''' connection already open.
''' </summary>
Public Class UpgradeProc
    Inherits UpgradeEntryVersion

    Public Delegate Sub UpgradeProcedure(ByVal scConnection As System.Data.SqlServerCe.SqlCeConnection)

    Private m_dProcedure As UpgradeProcedure

    Public Sub New(ByVal Procedure As UpgradeProcedure)
        m_dProcedure = Procedure
    End Sub
    ''' <summary>
    ''' Exceptions from the routine are not caught in the upgrade module, so they end the upgrade
    ''' before the version is recorded.
    ''' </summary>
    Friend Sub Run(ByVal scConnection As System.Data.SqlServerCe.SqlCeConnection)
        m_dProcedure.Invoke(scConnection)
    End Sub

End Class
