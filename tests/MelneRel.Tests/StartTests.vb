Imports System.IO
Imports MelneRel
Imports BQConnection90

''' <summary>001's start: no data file set up, the login and the licence key check.</summary>
Public Class StartTests
    Implements IDisposable

    Private ReadOnly _watch As New MessageBoxWatch()

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        Directory.Delete(_dir, True)
        _watch.Dispose()
    End Sub

    ''' <summary>Does what the user would do with each window the code shows modally while the timer runs.</summary>
    Private Shared Function Answer(ByVal user As Action(Of Form)) As Timer
        Dim lo_Timer As New Timer With {.Interval = 200}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          user(f)
                                      Next
                                  End Sub
        lo_Timer.Start()
        Return lo_Timer
    End Function

    <Fact>
    Public Sub NoDataFileSetUpShowsTheOptionDialog()
        ' A product with no key under HKCU\Software\BQE stands for a first start with an empty registry.
        Dim sConn As String = Space(255), sFile As String = Space(255), sErr As String = Space(255), sKey As String = Space(255)
        Dim rc As Integer = GetDBConnectString("BQ90T" & Guid.NewGuid().ToString("N"), Application.StartupPath, sConn, sFile, sErr, sKey)
        ' mdlMain.main goes on to gf_IfNotValidDB without an error message for 5002-5008.
        Assert.InRange(rc, 5002, 5008)

        Dim lb_Shown As Boolean = False
        Using lo_Splash As New frmSplash, lo_User As Timer = Answer(Sub(f)
                                                                        If TypeOf f Is frmOptionDlg Then
                                                                            lb_Shown = True
                                                                            CType(f, frmOptionDlg).cmdCancel.PerformClick()
                                                                        End If
                                                                    End Sub)
            ' Cancel in the option dialog quits the program.
            Assert.Equal(1, gf_IfNotValidDB(lo_Splash))
        End Using
        Assert.True(lb_Shown)
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPassword()
        Dim file As String = Path.Combine(_dir, "Co.mdb")
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", file, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";Jet OLEDB:Database Password=admin;"
        ' The Security screen keeps the password encrypted in front of the Main rights.
        Assert.Equal(0, gf_setSecuritySettings(0, "SUPERVISOR", DoEncrypt("Secret") & "|1|1|", ""))

        Using Answer(Sub(f) If f.Text = "Login Failed!" Then f.Close())
            Assert.False(checkLogin("SUPERVISOR", "wrong"))
            Assert.True(checkLogin("SUPERVISOR", "secret"))
        End Using
    End Sub

    <Fact>
    Public Sub LicenceKeyTypedInIsRefused()
        gvi_NumOfPaidUsers = 0
        ' frmCompany checks the key typed into its licence grid this way.
        Assert.False(gf_ValidateLicenseKey("Acme Engineering", "BQ08E", "BillQuick", "2008V900", "ABCD-1234-EFGH-5678"))
        Assert.Equal(0S, gvi_NumOfPaidUsers)
    End Sub

End Class
