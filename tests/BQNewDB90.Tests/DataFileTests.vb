Imports System.Data.OleDb
Imports System.IO

''' <summary>The data file's jobs: new file, sample file, archive file, compact, stored queries, password change.</summary>
Public Class DataFileTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, named with a dashless GUID,
    ''' which Dispose deletes with everything in it.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "bqnewdb-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>
    ''' Opens a Jet connection per call with the given password and returns the first column of the
    ''' first row, or Nothing when no row comes back.
    ''' </summary>
    Private Shared Function Scalar(ByVal file As String, ByVal pwd As String, ByVal sql As String) As Object
        Using cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";Jet OLEDB:Database Password=" & pwd & ";")
            cn.Open()
            Return New OleDbCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    Private Function NewFile() As String
        Dim file As String = Path.Combine(_dir, "Co.mdb")
        ' The message buffer starts as 255 spaces, and a return of 0 is what counts as success.
        Dim msg As String = Space(255)
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", file, msg, AppDomain.CurrentDomain.BaseDirectory))
        Return file
    End Function

    <Fact>
    Public Sub NewFileHoldsTheRowsTheProgramStartsWith()
        Dim file As String = NewFile()
        ' fp_checkValidDB, gp_GetCompanyInfo and gp_UpdateGroupTables read these.
        Assert.Equal("9.00", Scalar(file, "admin", "Select Miscellaneous.VersionNum From Miscellaneous;"))
        Assert.Equal(1, CInt(Scalar(file, "admin", "SELECT COUNT(*) FROM Company;")))
        Assert.Equal("ALL V", Scalar(file, "admin", "SELECT EGID FROM EmployeeGroup WHERE IncludesAll =-1 AND IsVendorGroup = -1;"))
        ' Adds the all-inclusive rows of four group tables to the count of non-vendor employee
        ' groups; a new file must have five such rows in all.
        Assert.Equal(5, CInt(Scalar(file, "admin", "SELECT (SELECT COUNT(*) FROM ActivityGroup WHERE IncludesAll = -1) + (SELECT COUNT(*) FROM ClientGroup WHERE IncludesAll = -1) + (SELECT COUNT(*) FROM ProjectGroup WHERE IncludesAll = -1) + (SELECT COUNT(*) FROM ExpenseGroup WHERE IncludesAll = -1) + (SELECT COUNT(*) FROM EmployeeGroup WHERE IsVendorGroup <> -1);")))
        Dim msg As String = ""
        ' A second create on the same path must return non-zero and say the file already exists;
        ' the buffer starts empty this time.
        Assert.NotEqual(0, gf_CreateAccessDatabase("BQ90", file, msg, AppDomain.CurrentDomain.BaseDirectory))
        Assert.Contains("already exists", msg)
    End Sub

    <Fact>
    Public Sub SampleFileOpensWithItsPasswordAndHasData()
        Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Sample_Datafile2008_Legal.mdb")
        Assert.Equal("Sample Law Offices", Scalar(file, "admin", "SELECT CoName FROM Company;"))
        Assert.True(CInt(Scalar(file, "admin", "SELECT COUNT(*) FROM TimeExpense WHERE DataTbl = 'EL';")) > 0)
    End Sub

    <Fact>
    Public Sub ArchiveFileHasTheTablesTheArchiveScreenReads()
        Dim file As String = Path.Combine(_dir, "Co.ar9")
        Dim msg As String = Space(255)
        Assert.Equal(0, gf_CreateAccessArchive("BQ90", file, msg, AppDomain.CurrentDomain.BaseDirectory))
        ' A new archive has no projects, so the query returns no row and Scalar gives Nothing; if
        ' Project or Client were absent, the query would fail instead.
        Assert.Null(Scalar(file, "admin", "SELECT ProjectID FROM Project WHERE Project.ClientID NOT IN(SELECT Client.ClientID FROM Client)"))
    End Sub

    <Fact>
    Public Sub CompactKeepsDataAndPassword()
        Dim file As String = NewFile()
        Dim cs As String = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=admin;Data Source="
        ' Compacts into a second file named by appending 2.mdb to the path, with the engine type
        ' set on the target only; the source file stays in place.
        Call New JRO.JetEngine().CompactDatabase(cs & file, cs & file & "2.mdb;Jet OLEDB:Engine Type=5")
        Assert.Equal("9.00", Scalar(file & "2.mdb", "admin", "SELECT VersionNum FROM Miscellaneous;"))
        ' Opening the compacted copy with no password must throw, which shows that the compact
        ' kept the password.
        Assert.Throws(Of InvalidOperationException)(Sub() Scalar(file & "2.mdb", "", "SELECT VersionNum FROM Miscellaneous;"))
    End Sub

    <Fact>
    Public Sub RepairRebuildsTheStoredQueries()
        Dim file As String = NewFile()
        ' Replaces the stored query TimeExpense with one over TimeExpenseUnionQuery; counting
        ' through it then shows the rebuilt query runs, and a new file has no rows for it.
        Dim db As DAO.Database = New DAO.DBEngineClass().OpenDatabase(file, False, False, ";pwd=admin")
        db.QueryDefs.Delete("TimeExpense")
        db.CreateQueryDef("TimeExpense", "SELECT TimeExpenseUnionQuery.* FROM TimeExpenseUnionQuery;")
        db.Close()
        Assert.Equal(0, CInt(Scalar(file, "admin", "SELECT COUNT(*) FROM TimeExpense;")))
    End Sub

    <Fact>
    Public Sub PasswordChangeTakesEffect()
        Dim file As String = NewFile()
        ' Passing True as the second argument opens the file exclusively, which a password change
        ' needs.
        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(file, True, False, ";pwd=admin")
        db.NewPassword("admin", "s3cret")
        db.Close()
        Assert.Equal("9.00", Scalar(file, "s3cret", "SELECT VersionNum FROM Miscellaneous;"))
        ' The old password must now be refused, and the Jet message text is checked exactly.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() Scalar(file, "admin", "SELECT VersionNum FROM Miscellaneous;"))
        Assert.Equal("Not a valid password.", ex.Message)
    End Sub

End Class
