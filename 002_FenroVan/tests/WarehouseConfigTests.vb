Imports FenroVan

''' <summary>Almacen > Configuracion: warehouses and locations, opened through the menu.</summary>
Public Class WarehouseConfigTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the same default form instances that the program's own code reaches, so a form opened
    ''' from the menu is the one read back here.
    ''' </summary>
    Private ReadOnly Forms As FenroVan.My.MyProject.MyForms = FenroVan.My.MyProject.Forms
    Private ReadOnly Main As MDIParent1
    ''' <summary>
    ''' Keeps the first exception thrown inside a dialog's action; Dispose rethrows it, because an
    ''' exception raised inside a timer tick would not reach the test method that is waiting on
    ''' ShowDialog.
    ''' </summary>
    Private Failure As Exception

    Public Sub New()
        ' Clears the recorded messages and sets Answer back to Yes, so messages from one test
        ' don't show up in the next.
        TestSupport.Reset()
        Main = Forms.MDIParent1
        Main.UserID_lbl.Text = "1" 'a session, so Load skips the login
        Main.Show()
        ' Lets MDIParent1's Load and Shown handlers run before any menu item is clicked.
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Copies OpenForms to a list first, because disposing a form removes it from that
        ' collection while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        ' Throws only after every form is disposed, so a failed dialog still leaves no window open
        ' for the next test.
        If Failure IsNot Nothing Then Throw Failure
    End Sub

    Private Shared Function Unique(prefix As String) As String
        ' The "N" format gives 32 hex digits with no hyphens, so Unique("WH") returns "WH" plus 8
        ' of them, 10 characters in all, which keeps rows from earlier runs out of each test's
        ' way.
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Private Function OpenWarehouses() As WarehouseListfrm
        ' PerformClick runs the menu handler, and Pump then delivers the new child form's Load
        ' before the default instance is read back.
        Main.AlmacenesToolStripMenuItem1.PerformClick()
        Pump()
        Return Forms.WarehouseListfrm
    End Function

    Private Function OpenLocations() As LocationListfrm
        Main.UbicacionesToolStripMenuItem1.PerformClick()
        Pump()
        Return Forms.LocationListfrm
    End Function

    Private Shared Function GridRow(grid As DataGridView, column As String, value As Object) As DataGridViewRow
        ' Compares both sides as strings, so a Long id from Exec matches whatever numeric type the
        ' grid cell holds; it returns Nothing when no row matches, which is what the Assert.Null
        ' checks rely on.
        Return grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells(column).Value) = CStr(value))
    End Function

    Private Shared Sub Apply(grid As DataGridView, action As Telerik.WinControls.UI.RadDropDownList, button As Button, text As String, ParamArray rows As DataGridViewRow())
        For Each r In rows
            ' Ticks the chk column of each given row, and only those rows, so the action applies
            ' to them.
            r.Cells("chk").Value = True
        Next
        ' Selects the action by its display text; a text that matches no item makes FindIndex
        ' return -1, which leaves no action selected.
        action.SelectedIndex = action.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString() = text)
        button.PerformClick()
        Pump()
    End Sub

    'Runs action on the first shown form of type T while a dialog (ShowDialog) holds the test thread; a failure
    'closes that dialog and fails the test.
    Private Sub WhenShown(Of T As Form)(action As Action(Of T))
        ' A WinForms timer ticks on the UI thread, so it still fires inside the modal loop that
        ' ShowDialog runs on the test thread.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Only a visible form counts, so a T that has been built but
                                   ' not yet shown is skipped until a later tick.
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing Then Return
                                   ' Disposing the timer before the action runs makes the action
                                   ' run once, even when the action opens further dialogs.
                                   timer.Dispose()
                                   Try
                                       action(f)
                                   Catch ex As Exception
                                       Failure = If(Failure, ex)
                                       ' Disposing the failing dialog ends its ShowDialog, so
                                       ' control goes back to the test and Dispose can rethrow
                                       ' Failure.
                                       f.Dispose()
                                   End Try
                               End Sub
        ' Must start before the click that opens the dialog, because that click does not return
        ' until the dialog closes.
        timer.Start()
    End Sub

    <Fact>
    Public Sub ListsFindsAndAppliesActionsToWarehouses()
        Dim name = Unique("WH")
        ' Exec returns LastInsertedId, so id and off are the keys of an active warehouse and an
        ' inactive one.
        Dim id = Exec("INSERT INTO warehouse (warehouse_name, reference, active, warehouse_type_id) VALUES (@p0, @p1, 1, 1)", name, name & "R")
        Dim off = Exec("INSERT INTO warehouse (warehouse_name, reference, active, warehouse_type_id) VALUES (@p0, @p1, 0, 1)", name & "x", name & "xR")
        Dim f = OpenWarehouses()
        Assert.Same(Main, f.MdiParent)
        ' Before any filter is chosen, the list shows both the active and the inactive warehouse.
        Assert.NotNull(GridRow(f.DataGridView1, "warehouse_id", id))
        Assert.NotNull(GridRow(f.DataGridView1, "warehouse_id", off))

        ' Changing the radio button refilters the grid at once, with no search click.
        f.RadioButton1.IsChecked = True 'Activos
        Assert.NotNull(GridRow(f.DataGridView1, "warehouse_id", id))
        Assert.Null(GridRow(f.DataGridView1, "warehouse_id", off))
        f.RadioButton2.IsChecked = True 'Inactivos
        Assert.Null(GridRow(f.DataGridView1, "warehouse_id", id))
        Assert.NotNull(GridRow(f.DataGridView1, "warehouse_id", off))
        f.RadioButton3.IsChecked = True 'Todos

        ' The inactive warehouse's reference is typed in lower case, so the search has to match it
        ' regardless of case and by reference, not only by name.
        f.SearchTxt.Text = (name & "xr").ToLower()
        f.Button3.PerformClick()
        ' The search moves CurrentRow to the matching row and CurrentCell to the column where the
        ' text was found.
        Assert.Equal(off, CLng(f.DataGridView1.CurrentRow.Cells("warehouse_id").Value))
        Assert.Equal("reference", f.DataGridView1.CurrentCell.OwningColumn.Name)

        Dim row = GridRow(f.DataGridView1, "warehouse_id", id)
        ' Edits made directly in the grid cells are what Actualizar writes to the database.
        row.Cells("warehouse_name").Value = name & "N"
        row.Cells("reference").Value = name & "NR"
        Apply(f.DataGridView1, f.ActionCB, f.Button2, "Actualizar", row)
        Dim dt = Table("SELECT warehouse_name, reference, active FROM warehouse WHERE warehouse_id = @p0", id)
        Assert.Equal(name & "N", dt.Rows(0)("warehouse_name"))
        Assert.Equal(name & "NR", dt.Rows(0)("reference"))

        ' The row is looked up again after each Apply, because the grid is reloaded; the final
        ' check sees active "0" in the refreshed row.
        Apply(f.DataGridView1, f.ActionCB, f.Button2, "Desactivar", GridRow(f.DataGridView1, "warehouse_id", id))
        Assert.Equal(0, CInt(Scalar("SELECT active FROM warehouse WHERE warehouse_id = @p0", id)))
        Apply(f.DataGridView1, f.ActionCB, f.Button2, "Activar", GridRow(f.DataGridView1, "warehouse_id", off))
        Assert.Equal(1, CInt(Scalar("SELECT active FROM warehouse WHERE warehouse_id = @p0", off)))
        Assert.Equal("0", CStr(GridRow(f.DataGridView1, "warehouse_id", id).Cells("active").Value))
    End Sub

    <Fact>
    Public Sub CreatesWarehouseFromTheList()
        Dim name = Unique("WH")
        Dim f = OpenWarehouses()
        ' Registered before Button1 is clicked, because that click shows WarehouseFormfrm modally
        ' and blocks until it closes.
        WhenShown(Of WarehouseFormfrm)(Sub(w)
                                           w.WarehouseNameTxt.Text = name
                                           w.ReferenceTxt.Text = name & "R"
                                           w.Address1Txt.Text = "Calle 1"
                                           ' Saving makes the dialog close, so the blocked
                                           ' Button1.PerformClick below can return.
                                           w.Button1.PerformClick()
                                       End Sub)
        f.Button1.PerformClick()
        Dim dt = Table("SELECT warehouse_id, reference, address_1, active FROM warehouse WHERE warehouse_name = @p0", name)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(name & "R", dt.Rows(0)("reference"))
        Assert.Equal("Calle 1", dt.Rows(0)("address_1"))
        Assert.Equal(1, CInt(dt.Rows(0)("active")))
        ' The list reloads after the dialog closes, so the new warehouse_id already appears in the
        ' grid.
        Assert.NotNull(GridRow(f.DataGridView1, "warehouse_id", dt.Rows(0)("warehouse_id")))
        Assert.True(f.Enabled) 'the dialog that disposed itself gave the list back
        Dim choice As New WarehouseLocationList 'new locations can be put in it
        choice.Show()
        ' WarehouseLocationList fills its combo with DataRowView items, and the new reference is
        ' among them.
        Assert.Contains(name & "R", choice.WarehouseIdCB.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("reference"))))
    End Sub

    <Fact>
    Public Sub ListsFindsAndAppliesActionsToLocations()
        Dim name = Unique("WH")
        Dim wh = Exec("INSERT INTO warehouse (warehouse_name, reference, warehouse_type_id) VALUES (@p0, @p1, 1)", name, name & "R")
        ' x is set to '1' here so the update can be checked to leave a column the grid edit did
        ' not touch.
        Dim loc = Exec("INSERT INTO location (warehouse_id, location_name, location_type_id, x, active) VALUES (@p0, 'A-1', 1, '1', 1)", wh)
        Dim off = Exec("INSERT INTO location (warehouse_id, location_name, location_type_id, active) VALUES (@p0, 'A-2', 1, 0)", wh)
        Dim f = OpenLocations()
        Assert.Same(Main, f.MdiParent)
        ' The location list joins in warehouse_name, which is why the warehouse's name can be read
        ' from a location row.
        Assert.Equal(name, GridRow(f.DataGridView1, "location_id", loc).Cells("warehouse_name").Value)
        f.RadioButton1.IsChecked = True 'Activos
        Assert.Null(GridRow(f.DataGridView1, "location_id", off))
        f.RadioButton2.IsChecked = True 'Inactivos
        Assert.Null(GridRow(f.DataGridView1, "location_id", loc))
        f.RadioButton3.IsChecked = True 'Todos

        ' Searches by the warehouse name in lower case; the matched cell holds the name with its
        ' original case.
        f.SearchTxt.Text = name.ToLower()
        f.Button3.PerformClick()
        Assert.Equal(name, f.DataGridView1.CurrentCell.Value)

        Dim row = GridRow(f.DataGridView1, "location_id", loc)
        row.Cells("location_name").Value = "B-7"
        row.Cells("is_scrap").Value = 1
        row.Cells("z").Value = "3"
        row.Cells("pasillo").Value = "P2"
        Apply(f.DataGridView1, f.ActionCB, f.Button2, "Actualizar", row)
        Dim dt = Table("SELECT location_name, is_scrap, is_return, pasillo, x, z FROM location WHERE location_id = @p0", loc)
        Assert.Equal("B-7", dt.Rows(0)("location_name"))
        Assert.Equal("P2", dt.Rows(0)("pasillo"))
        Assert.Equal(1, CInt(dt.Rows(0)("is_scrap")))
        ' x stays "1" because only location_name, is_scrap, z and pasillo were edited in the row.
        Assert.Equal("1", dt.Rows(0)("x"))
        Assert.Equal("3", dt.Rows(0)("z"))

        ' Both actions run before either is checked, which shows that the second Apply does not
        ' undo the first.
        Apply(f.DataGridView1, f.ActionCB, f.Button2, "Desactivar", GridRow(f.DataGridView1, "location_id", loc))
        Apply(f.DataGridView1, f.ActionCB, f.Button2, "Activar", GridRow(f.DataGridView1, "location_id", off))
        Assert.Equal(0, CInt(Scalar("SELECT active FROM location WHERE location_id = @p0", loc)))
        Assert.Equal(1, CInt(Scalar("SELECT active FROM location WHERE location_id = @p0", off)))
    End Sub

    <Fact>
    Public Sub CreatesLocationInWarehouseChosenFromTheList()
        Dim name = Unique("WH")
        Dim wh = Exec("INSERT INTO warehouse (warehouse_name, reference, warehouse_type_id) VALUES (@p0, @p1, 2)", name, name & "R")
        Dim f = OpenLocations()
        ' LocationFormfrm's Button3 opens WarehouseLocationList as a second dialog, so its handler
        ' is registered inside the first action, just before that click.
        WhenShown(Of LocationFormfrm)(Sub(l)
                                          WhenShown(Of WarehouseLocationList)(Sub(w)
                                                                                  ' wh is a Long from Exec, and CInt makes the combo
                                                                                  ' find its Integer value.
                                                                                  w.WarehouseIdCB.SelectedValue = CInt(wh)
                                                                                  w.Button1.PerformClick()
                                                                              End Sub)
                                          l.Button3.PerformClick()
                                          ' Choosing a warehouse puts its reference, not its name,
                                          ' into WarehouseTxt.
                                          Assert.Equal(name & "R", l.WarehouseTxt.Text)
                                          l.LocationNameTxt.Text = "R-9"
                                          ' Location type 3 is the one the view mu_v_locationinfo
                                          ' names "Dropshipping", as the assertion below expects.
                                          l.LocationTypeCB.SelectedValue = 3
                                          l.ReturnChk.Checked = True
                                          l.XTxt.Text = "4" : l.YTxt.Text = "5" : l.ZTxt.Text = "6"
                                          l.Button1.PerformClick()
                                      End Sub)
        f.Button1.PerformClick()
        Dim dt = Table("SELECT location_id, location_name, location_type_name, is_scrap, is_return, x, y, z, active FROM mu_v_locationinfo WHERE warehouse_id = @p0", wh)
        Assert.Equal(1, dt.Rows.Count)
        Dim r = dt.Rows(0)
        ' Each column is compared as a string, so the check does not depend on the column types;
        ' is_scrap is "0" because it was never ticked.
        Assert.Equal({"R-9", "Dropshipping", "0", "1", "4", "5", "6", "1"}, {r("location_name"), r("location_type_name"), r("is_scrap"), r("is_return"), r("x"), r("y"), r("z"), r("active")}.Select(Function(v) CStr(v)))
        Assert.NotNull(GridRow(f.DataGridView1, "location_id", r("location_id")))
    End Sub

    <Fact>
    Public Sub LocationNeedsAWarehouseAndAName()
        ' Counts every location beforehand, so the check afterwards shows that no row was added,
        ' whatever the table already held.
        Dim before = CLng(Scalar("SELECT COUNT(*) FROM location"))
        Dim f = OpenLocations()
        Dim shown = 0
        WhenShown(Of LocationFormfrm)(Sub(l)
                                          ' Only the name is filled in and no warehouse is chosen,
                                          ' so saving has to stop with the required-field message.
                                          l.LocationNameTxt.Text = "Z-1"
                                          l.Button1.PerformClick()
                                          ' Counts the messages before Button2 closes the dialog,
                                          ' so the count holds only the messages that saving
                                          ' showed.
                                          shown = Messages.Count
                                          l.Button2.PerformClick()
                                      End Sub)
        f.Button1.PerformClick()
        Assert.Equal(1, shown)
        Assert.Equal("Este campo es requerido", Messages(0))
        Assert.Equal(before, CLng(Scalar("SELECT COUNT(*) FROM location")))
    End Sub

    <Fact>
    Public Sub AplicarWithoutActionAndShortSearchChangeNothing()
        Dim name = Unique("WH")
        ' @p0 fills both the name and the reference, so one value does for both columns.
        Dim id = Exec("INSERT INTO warehouse (warehouse_name, reference, active) VALUES (@p0, @p0, 1)", name)
        Dim loc = Exec("INSERT INTO location (warehouse_id, location_name, active) VALUES (@p0, 'C-1', 1)", id)
        Dim w = OpenWarehouses()
        Dim l = OpenLocations()
        For Each grid In {w.DataGridView1, l.DataGridView1}
            ' Cells(1) holds the id column in both grids; the row of the new warehouse is ticked
            ' in one and the row of the new location in the other.
            grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = CStr(If(grid Is w.DataGridView1, id, loc))).Cells("chk").Value = True
        Next
        ' With rows ticked but no action chosen, each list shows "Seleccione una acción" and
        ' changes nothing.
        w.Button2.PerformClick()
        l.Button2.PerformClick()
        Assert.Equal({"Seleccione una acción", "Seleccione una acción"}, Messages)
        Assert.Equal(1, CInt(Scalar("SELECT active FROM warehouse WHERE warehouse_id = @p0", id)))
        Assert.Equal(1, CInt(Scalar("SELECT active FROM location WHERE location_id = @p0", loc)))

        Messages.Clear()
        Dim wCell = w.DataGridView1.CurrentCell
        ' "WH" is rejected like the empty text, so a term this short never reaches the database.
        w.SearchTxt.Text = "WH"
        w.Button3.PerformClick()
        l.SearchTxt.Text = ""
        l.Button3.PerformClick()
        Assert.Equal({"Ingrese su termino de busqueda", "Ingrese su termino de busqueda"}, Messages)
        ' The current cell is the same object as before, which shows that no search moved the
        ' cursor.
        Assert.Same(wCell, w.DataGridView1.CurrentCell)
    End Sub
End Class
