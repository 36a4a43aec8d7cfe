Imports System.IO
Imports System.Reflection
Imports System.Data.OleDb
Imports MelneRel

''' <summary>A record wizard started from the main window's explorer bar saves its record in the open data file.</summary>
Public Class WizardLaunchTests

    ''' <summary>
    ''' Builds a new data file in its own temp folder, points the program's global settings at it,
    ''' shows the main window, and finds the explorer bar item tagged "ClientW". It then calls the
    ''' private item-click handler while a timer completes the modal wizard, and finally counts the
    ''' saved client row.
    ''' </summary>
    <Fact>
    Public Sub ClientWizardFromTheExplorerBarSavesTheClient()
        ' The "N" format gives 32 hex digits with no hyphens, so each run gets its own folder and
        ' cannot meet a file left by an earlier run.
        Dim ls_Dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ls_Dir)
        gs_DBDir = Path.Combine(ls_Dir, "Co.mdb")
        ' Zero is the only result the test accepts. Space(255) hands the call a 255-character
        ' buffer for its message, the same way the Harness constructor calls it.
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", gs_DBDir, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        ' Closes any open shared connection before the connect string is switched to the new file.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=admin;"
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gvi_NumOfPaidUsers = 5
        frmMain.DefInstance.Show()
        ' Lets the newly shown window handle its queued messages before the handler is called.
        Application.DoEvents()
        frmMain.DefInstance.fb_IgnoreToolClick = False

        ' Stays Nothing if no item carries the tag; if several items share it, the last one found
        ' is used.
        Dim lo_Item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = Nothing
        For Each lo_Group In frmMain.DefInstance.MainExpBar.Groups
            For Each lo_Candidate In lo_Group.Items
                If CStr(lo_Candidate.Tag) = "ClientW" Then lo_Item = lo_Candidate
            Next
        Next
        ' The wizard is modal: a timer fills in the client's ID and presses Finish.
        Using lo_Timer As New Timer With {.Interval = 200}
            ' Each 200 ms tick copies OpenForms into a list first, because clicking Finish can
            ' close the form and change the collection mid-loop.
            AddHandler lo_Timer.Tick, Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If f.Text = "Client Wizard" Then
                                                  ' Types into whichever TextBox FirstTextBox reaches
                                                  ' first, so the client ID box must come first in
                                                  ' control order.
                                                  FirstTextBox(f).Text = "WIZ1"
                                                  CType(f.GetType().GetField("_cmdFinish", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button).PerformClick()
                                              End If
                                          Next
                                      End Sub
            lo_Timer.Start()
            ' The handler is private, so it is reached by reflection. The call blocks while the
            ' modal wizard is open, which is why the timer has to be started before it.
            GetType(frmMain).GetMethod("MainExpBar_ItemClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMain.DefInstance, New Object() {frmMain.DefInstance.MainExpBar, New Infragistics.Win.UltraWinExplorerBar.ItemEventArgs(lo_Item)})
        End Using
        ' A separate connection on the same connect string reads the saved row, independent of the
        ' program's shared connection.
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            Assert.Equal(1, CInt(New OleDbCommand("SELECT COUNT(*) FROM Client WHERE ClientID = 'WIZ1'", cn).ExecuteScalar()))
        End Using
    End Sub

    ''' <summary>
    ''' Searches depth first: it tests a control, then searches that control's children before
    ''' moving on to its next sibling. For a panel holding TextBox A followed by TextBox B, it
    ''' returns A; with no TextBox anywhere, it returns Nothing.
    ''' </summary>
    Private Shared Function FirstTextBox(ByVal c As Control) As TextBox
        For Each x As Control In c.Controls
            If TypeOf x Is TextBox Then Return CType(x, TextBox)
            Dim lo_Found As TextBox = FirstTextBox(x)
            If lo_Found IsNot Nothing Then Return lo_Found
        Next
        Return Nothing
    End Function
End Class
