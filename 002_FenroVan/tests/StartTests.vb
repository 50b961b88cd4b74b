Imports System.IO
Imports MySqlConnector

''' <summary>The start: MDIParent1's Load shows the login, the login fills the session and the menus, each menu item opens its window.</summary>
Public Class StartTests


    Private Shared Function AddUser(email As String, flags As String) As Long
        Return TestSupport.Exec("INSERT INTO user (email, pass, alpha, printer1" & If(flags = "", "", ", " & flags.Replace("=1", "")) & ") VALUES (@p0, MD5('clave'), 1, ''" &
                                String.Concat(Enumerable.Repeat(", 1", If(flags = "", 0, flags.Split(","c).Length))) & ")", email)
    End Function

    ''' <summary>Shows MDIParent1 as the program starts it; a timer answers the login dialog its Load opens.</summary>
    Friend Shared Function StartAndLogin(email As String, password As String) As MDIParent1
        TestSupport.Reset()
        ' A visible main window is closed so Show runs its Load, and the login, again.
        If Forms.MDIParent1.Visible Then Forms.MDIParent1.Close()
        Dim main = Forms.MDIParent1
        Dim tries = 0
        ' The timer ticks while Load's login dialog is modal: the first tick that finds Loginfrm
        ' fills and accepts it, and any later tick that still finds it (a refused login) clicks
        ' Cancel.
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    Dim login = Application.OpenForms.OfType(Of Loginfrm).FirstOrDefault()
                                    If login Is Nothing Then Return
                                    ' tries counts only ticks that found the dialog.
                                    tries += 1
                                    If tries = 1 Then
                                        login.EmailTxt.Text = email
                                        login.PasswordTxt.Text = password
                                        login.AcceptBtn.PerformClick()
                                    Else
                                        login.CancelBtn.PerformClick()
                                    End If
                                End Sub
        answer.Start()
                Try
            main.Show()
        Catch ex As ObjectDisposedException
            ' Load closed the main window because the login was cancelled.
        End Try
        ' Stopped once Show returns, so its ticks can't click Cancel on a later dialog.
        answer.Stop()
        Return main
    End Function

    <Fact>
    Public Sub LoginWithTheRightPasswordOpensTheSessionAndAWrongOneIsRefused()
        Dim id = AddUser("login.ok@test", "menu_sales=1")
        ' A wrong password: the refusal message is recorded, the next tick cancels, and the main
        ' window ends disposed.
        Dim refused = StartAndLogin("login.ok@test", "mala")
        Assert.Contains(TestSupport.Messages, Function(m) m.Contains("incorrectos"))
        Assert.True(refused.IsDisposed)   ' the login was cancelled after the refusal, so the main window closed

        ' Forms.MDIParent1 gives a new instance here because the refused one was disposed.
        StartAndLogin("login.ok@test", "clave")
        Assert.Equal(CStr(id), Forms.MDIParent1.UserID_lbl.Text)
        Assert.Equal("login.ok@test", Forms.MDIParent1.UserEmail_lbl.Text)
        Assert.Equal(CStr(id), Forms.MDIParent1.AlphaLevelLBL.Text)
        Assert.True(Forms.MDIParent1.Visible)
    End Sub

    <Fact>
    Public Sub AnEmptyFieldIsRefusedAndKeepsTheDialogOpen()
        TestSupport.Reset()
        Dim login As New Loginfrm
        login.Show()
        login.EmailTxt.Text = "nadie@test"
        ' Only the email is filled; the password stays empty.
        login.AcceptBtn.PerformClick()
        Assert.Single(TestSupport.Messages)
        Assert.True(login.Visible)
        login.Close()
    End Sub

    <Fact>
    Public Sub EachUserSeesTheMenusHisFlagsAllow()
        AddUser("ventas@test", "menu_sales=1,menu_product=1")
        AddUser("almacen@test", "menu_warehouse=1,warehouse_config=1,menu_accounting=1")

        StartAndLogin("ventas@test", "clave")
        ' Available reports the item's own state even when its menu isn't open, which Visible
        ' would not.
        Assert.True(Forms.MDIParent1.VentasMenuItem.Available)
        Assert.True(Forms.MDIParent1.CatalogoToolStripMenuItem1.Available)
        Assert.False(Forms.MDIParent1.AlmacenToolStripMenuItem.Available)
        Assert.False(Forms.MDIParent1.FacturacionToolStripMenuItem.Available)

        StartAndLogin("almacen@test", "clave")
        Assert.False(Forms.MDIParent1.VentasMenuItem.Available)
        Assert.True(Forms.MDIParent1.AlmacenToolStripMenuItem.Available)
        Assert.True(Forms.MDIParent1.ConfiguracionToolStripMenuItem.Available)
        Assert.False(Forms.MDIParent1.SalidasSalidasMenuItem.Available)
        Assert.True(Forms.MDIParent1.FacturacionToolStripMenuItem.Available)
    End Sub

    <Fact>
    Public Sub EveryMenuItemOpensItsWindow()
        AddUser("menus@test", "")
        StartAndLogin("menus@test", "clave")
        ' Windows opened modally are closed as soon as they show.
        Dim closer As New Timer With {.Interval = 200}
        Dim modals As New List(Of String)
        AddHandler closer.Tick, Sub()
                                    ' MessageBoxForm is excluded so message boxes stay open; every
                                    ' other modal window is named and closed.
                                    For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.GetType().Name <> "MessageBoxForm").ToList()
                                        modals.Add(f.Name)
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Dim failures As New List(Of String)
        ' ToList snapshots the leaf items before any click can change the menus.
        For Each item In AllItems(Forms.MDIParent1.MenuStrip.Items).ToList()
            If item.Name = "mnuListadoReembolsos" Then Continue For   ' WPF: doesn't run under Mono
            Try
                item.PerformClick()
                TestSupport.Pump()
            Catch ex As Exception
                ' The failure keeps the first stack line mentioning "FenroVan." to point at the
                ' program's code.
                failures.Add(item.Name & ": " & ex.Message & ex.StackTrace.Split(vbLf(0)).FirstOrDefault(Function(l) l.Contains("FenroVan.")))
            End Try
        Next
        closer.Stop()
        Assert.True(failures.Count = 0, String.Join(vbLf, failures))
        ' These windows must be open as MDI children of the main window.
        For Each name In {"SaleOrderFormfrm", "WarehouseListfrm", "LocationListfrm", "AccountingInvoiceList", "AccountingPayNotesList", "WarehouseAsignatorCTI",
                          "BitacoraVentasBalance", "WarehouseDeliveryOrderListByWarehouse", "ReturnSearchbyTrackingNumber", "MerchantVersion"}
            Assert.Contains(Forms.MDIParent1.MdiChildren, Function(f) f.Name = name)
        Next
        Assert.Contains("AccountingCreditNote", modals)
        Assert.Contains("Reembolsos", modals)
    End Sub

    ''' <summary>
    ''' Walks the menus depth-first and yields only items without drop-down children.
    ''' </summary>
    Private Shared Iterator Function AllItems(items As ToolStripItemCollection) As IEnumerable(Of ToolStripMenuItem)
        For Each i In items.OfType(Of ToolStripMenuItem)
            If i.DropDownItems.Count = 0 Then Yield i
            For Each c In AllItems(i.DropDownItems)
                Yield c
            Next
        Next
    End Function

    <Fact>
    Public Sub TheSchemaLoadsIntoAnEmptyDatabase()
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        ' Climbs parent directories from the base directory until db/schema.sql is found.
        While Not File.Exists(Path.Combine(root, "db", "schema.sql"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        ' Database is cleared so the connection isn't bound to the test database;
        ' AllowUserVariables lets the scripts use @variables without MySqlConnector taking them as
        ' parameters.
        Dim b As New MySqlConnectionStringBuilder(Configuration.ConfigurationManager.ConnectionStrings("db_conn").ConnectionString) With {.Database = "", .AllowUserVariables = True}
        Using cn As New MySqlConnection(b.ConnectionString)
            cn.Open()
            For Each script In {"DROP DATABASE IF EXISTS merchantu_empty", "CREATE DATABASE merchantu_empty", "USE merchantu_empty",
                             File.ReadAllText(Path.Combine(root, "db", "schema.sql")), File.ReadAllText(Path.Combine(root, "db", "settings.sql"))}
                ' Each whole script file runs as one command in the scratch database.
                Call New MySqlCommand(script, cn).ExecuteNonQuery()
            Next
            Dim count = New MySqlCommand("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = 'merchantu_empty'", cn).ExecuteScalar()
            ' information_schema.tables counts views too; at least 84 entries are required.
            Assert.True(CLng(count) >= 84)
            ' Querying the view proves it resolves against the loaded tables.
            Call New MySqlCommand("SELECT * FROM mu_v_bitacoraventas_light LIMIT 1", cn).ExecuteNonQuery()
            Call New MySqlCommand("DROP DATABASE merchantu_empty", cn).ExecuteNonQuery()
        End Using
    End Sub
End Class
