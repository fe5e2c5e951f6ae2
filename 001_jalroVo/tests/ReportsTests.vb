Imports System.Reflection
Imports jalroVo

''' <summary>
''' The back-office outlet and password forms (PriraVik) and the table grid ButtonGridForm that AppContext gives, on a fresh scratch
''' database t_reports loaded from db/schema.sql. Message boxes are answered OK and their texts kept in Boxes.
''' </summary>
Public Class ReportsTests
    ''' <summary>
    ''' Box texts collect over the whole test, so Assert.Empty means no box has appeared since the
    ''' test began.
    ''' </summary>
    Private ReadOnly Boxes As New List(Of String)

    ''' <summary>
    ''' Runs before every test: recreates t_reports, points AppConfig at it, then calls
    ''' PriraVik.CloseConnections once the string has changed.
    ''' </summary>
    Public Sub New()
        FreshDb("t_reports")
        AppConfig.ConnectionString = Cs
        PriraVik.CloseConnections()
    End Sub

    ''' <summary>Clicks the named control through its Click event while a timer answers the message boxes it raises.</summary>
    Private Sub Click(f As Form, name As String)
        ' Invokes the protected Control.OnClick through reflection, which raises Click without the
        ' form being shown. Find searches nested controls, and (0) throws when the name is absent.
        Answering(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Controls.Find(name, True)(0), {EventArgs.Empty}))
    End Sub

    ''' <summary>
    ''' Any box that run raises is answered OK and its text is added to Boxes.
    ''' </summary>
    Private Sub Answering(run As Action)
        Using Drive(Boxes, DialogResult.OK, Nothing)
            run()
        End Using
    End Sub

    <Fact>
    Public Sub AddOutletSavesTheOutletOnceAndNeedsAName()
        ' This username is the created_by value checked after the save.
        PriraVik.AuthenticatedUsername = "clerk1"
        Dim f As New PriraVik.frmAddOutlet
        ' The first click has an empty name: the label turns red, no box appears and nothing is
        ' saved.
        Click(f, "BtnSave")
        Assert.Equal(Drawing.Color.Red, f.Controls.Find("Label2", True)(0).ForeColor)
        Assert.Empty(Boxes)

        f.Controls.Find("TxtRestuarantName", True)(0).Text = "Harbour Grill"
        Click(f, "BtnSave")
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM tbl_restuarant WHERE restuarant='Harbour Grill' AND restuarant_status='Active' AND created_by='clerk1' AND created_at IS NOT NULL"))
        ' A successful save closes the form, and its FormClosed handling leaves it disposed.
        Assert.True(f.IsDisposed)

        Dim again As New PriraVik.frmAddOutlet
        again.Controls.Find("TxtRestuarantName", True)(0).Text = "Harbour Grill"
        ' A second form with the same name gets the "already existed" box, and the table still
        ' holds one row.
        Click(again, "BtnSave")
        Assert.Contains(Boxes, Function(b) b.Contains("already existed"))
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM tbl_restuarant"))
    End Sub

    <Fact>
    Public Sub ChangePasswordNeedsBothFieldsAndTheOldPassword()
        ' The row's fname, mname and lname joined with spaces equal the AuthenticatedFullName set
        ' below.
        Sql("INSERT INTO tbl_user (fname, mname, lname, password) VALUES ('Ana','B','Cruz','old1')")
        PriraVik.AuthenticatedFullName = "Ana B Cruz"
        Dim f As New PriraVik.frmChangePassword
        f.Controls.Find("TxtNewPass", True)(0).Text = "new1"
        ' With the old password empty, the label turns red and no box is raised.
        Click(f, "BtnSave")
        Assert.Equal(Drawing.Color.Red, f.Controls.Find("Label7", True)(0).ForeColor)
        Assert.Empty(Boxes)

        f.Controls.Find("TxtOldPass", True)(0).Text = "wrong"
        ' A wrong old password raises a box and leaves the stored password unchanged.
        Click(f, "BtnSave")
        Assert.Contains(Boxes, Function(b) b.Contains("Invalid Username and Password"))
        Assert.Equal("old1", Scalar("SELECT password FROM tbl_user"))

        f.Controls.Find("TxtOldPass", True)(0).Text = "old1"
        Click(f, "BtnSave")
        ' The correct old password replaces the password, sets is_password_change to true and
        ' records the full name as modified_by.
        Assert.Equal("new1|true|Ana B Cruz", Scalar("SELECT CONCAT_WS('|', password, is_password_change, modified_by) FROM tbl_user"))
    End Sub

    <Fact>
    Public Sub TableGridShowsEachEateryWithItsStatusAndActions()
        ' E1 is also listed in expired, E2 has no extra rows, and E3 has 'off' in its third
        ' column.
        Sql("INSERT INTO databaseDefinitionTable VALUES ('E1','Noodle Bar',''), ('E2','Grill',''), ('E3','Closed Bar','off'); INSERT INTO expired VALUES ('E1')")
        Dim grid As ButtonGridForm = AppContext.Current.ButtonGridForm
        ' The connection is opened and the grid shown inside Answering, so boxes raised while it
        ' loads are answered. DoEvents lets its load handlers run.
        Answering(Sub()
                      With AppContext.Current.SalesForm2
                          .Session._saleNumber = "t_reports"
                          .Connection = New MySqlConnection(Cs)
                          .Connection.Open()
                      End With
                      grid.Show()
                      Application.DoEvents()
                  End Sub)
        ' The first tab page holds 30 table buttons however many eateries exist. The eateries fill
        ' them in order and spare buttons follow.
        Dim tables = grid.Controls.Find("MainTabs", True)(0).Controls(0).Controls.Cast(Of Button)().ToList()
        Assert.Equal(30, tables.Count)
        ' E1 shows its plain name, enabled and Crimson. E2 is disabled and marked "(Not Active)".
        ' E3 is hidden.
        Assert.Equal("Noodle Bar|True|True|" & Drawing.Color.Crimson.Name, String.Join("|", tables(0).Text, tables(0).Visible, tables(0).Enabled, tables(0).BackColor.Name))
        Assert.Equal("Grill (Not Active)|True|False", String.Join("|", tables(1).Text, tables(1).Visible, tables(1).Enabled))
        Assert.False(tables(2).Visible)
        ' Focusing a table button makes it SelectedButton, which shows ActionButton32 but not
        ' ActionButton34.
        tables(0).Focus()
        Application.DoEvents()
        Assert.Same(tables(0), grid.SelectedButton)
        Assert.True(grid.Controls.Find("ActionButton32", True)(0).Visible)
        Assert.False(grid.Controls.Find("ActionButton34", True)(0).Visible)
        grid.Close()
        ' Hours without times, then an eatery without a name, stop the grid; the shared connection stays usable.
        For Each fault In {"INSERT INTO availabilityHours VALUES ('E2','" & Date.Today.DayOfWeek.ToString() & "',NULL,NULL)", "UPDATE databaseDefinitionTable SET foodCourtDbName = NULL"}
            Sql(fault)
            Answering(Sub()
                          AppContext.Current.ButtonGridForm.Show()
                          Application.DoEvents()
                      End Sub)
            Assert.Equal("1", New MySqlCommand("SELECT 1", AppContext.Current.SalesForm2.Connection).ExecuteScalar().ToString())
        Next
    End Sub

    <Fact>
    Public Sub TableStatusReadsTodaysHoursAndExceptionDays()
        Dim today = Date.Today.DayOfWeek.ToString()
        ' E1 is expired and has an exception day, E2 has today's hours, and E3 has only an
        ' exception day today.
        Sql("INSERT INTO expired VALUES ('E1'); INSERT INTO availabilityHours VALUES ('E2','" & today & "','08:00','17:00')", "INSERT INTO cafeteriaAvailableExceptionDayTable VALUES ('E1','" & today & "'), ('E3','" & today & "')")
        AppContext.Current.SalesForm2.Session._saleNumber = "t_reports"
        Dim status = Function(code As String)
                         Dim b As New Button
                         ' Each call must return True, and it sets the button's text, Enabled and
                         ' BackColor, which are read back as one string.
                         Assert.True(AppContext.Current.ButtonGridForm.RefreshTableStatus(code, b, code))
                         Return String.Join("|", b.Text, b.Enabled, b.BackColor.Name)
                     End Function
        ' Being expired decides E1: plain name and Crimson, even though it also has an exception
        ' day today.
        Assert.Equal("E1|True|Crimson", status("E1"))
        ' E2 shows today's opening hours in its text and turns LightGreen.
        Assert.Equal("E2 (08:00 - 17:00|True|LightGreen", status("E2"))
        ' E3's exception day gives "(Non-Standard)" and BurlyWood.
        Assert.Equal("E3 (Non-Standard)|True|BurlyWood", status("E3"))
    End Sub
End Class
