Imports System.IO
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>Integration › QuickBooks › Real-Time Sync With QuickBooks, on the data file the program has opened.</summary>
Public Class QBRealTimeSyncTests
    Inherits DataFileTest

    ''' <summary>
    ''' Both halves run in one test, so turning sync off starts from what turning it on left behind:
    ''' the tool checked, the registry and BQSTable flags set to "True", and g_objBQQB set.
    ''' </summary>
    <Fact>
    Public Sub RealTimeSync_TurnedOnSubscribes_TurnedOffUndoesIt()
        ' Opening the data file writes it to the registry, where the program keeps it.
        fp_setDatabaseSettings(gs_DBDir)
        Exec("INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('QB_COMPANYFILE', ?)", Path.Combine(_dir, "Company.qbw"))
        Dim m As frmMain = frmMain.DefInstance
        ' Showing the main window may raise message boxes, and Answering closes them with OK. If
        ' the window is already visible, it is not shown again.
        If Not m.Visible Then Answering("OK", Sub() m.Show())
        m.fb_IgnoreToolClick = False
        Dim t As StateButtonTool = CType(CType(m.MainMenu.Tools("MenuQB"), PopupMenuTool).Tools("mnuSubscribe"), StateButtonTool)

        ' Empty means setting Checked raised no message box. The caption then tells the two states
        ' apart: "Synchronization" when on, "Sync" when off.
        Assert.Empty(Answering("OK", Sub() t.Checked = True))
        Assert.Equal("Real-Tim&e Synchronization with QuickBooks", t.SharedProps.Caption)
        Assert.Equal("True", GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "QB_MNUSUBSCRIBE", "0"))
        Assert.Equal("True", Scalar("SELECT ParamValue FROM BQSTable WHERE ParamName = 'QB_SUBSCRIBED'"))
        Assert.NotNull(g_objBQQB)

        Assert.Empty(Answering("OK", Sub() t.Checked = False))
        Assert.Equal("Real-Tim&e Sync With QuickBooks", t.SharedProps.Caption)
        Assert.Equal("False", GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "QB_MNUSUBSCRIBE", "0"))
        Assert.Equal("False", Scalar("SELECT ParamValue FROM BQSTable WHERE ParamName = 'QB_SUBSCRIBED'"))
        Assert.Null(g_objBQQB)
    End Sub

End Class
