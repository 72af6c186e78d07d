Imports System.Reflection

' Each job of frmAcessoMSAccess, driven as a user drives it, on databases made from
' stubs/Northwind.sql and reached through the OleDb stand-in's JET_DRIVE_ROOT.
Public Class FormJobsTests
    Private Shared ReadOnly Northwind As String = MakeDrive("")
    Private Shared ReadOnly NoCategories As String = MakeDrive("DELETE FROM Categories;")
    ''' <summary>
    ''' An empty folder, so the Data Source resolves to a file that does not exist and FailIfMissing
    ''' makes Open throw.
    ''' </summary>
    Private Shared ReadOnly NoDatabase As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

    ''' <summary>
    ''' Instance() hands back one shared form (StartOpensTheSharedForm checks this), so grid and
    ''' combo state can carry between tests.
    ''' </summary>
    Private ReadOnly form As frmAcessoMSAccess = frmAcessoMSAccess.Instance()

    Public Sub New()
        ' xUnit builds a new instance for each test, so this constructor runs before every test.
        ' It points the database back at the full copy, because a test may have switched
        ' JET_DRIVE_ROOT, and the form is shared across tests. The connection reads the variable
        ' when it is constructed, so the switch applies to the next click.
        Environment.SetEnvironmentVariable("JET_DRIVE_ROOT", Northwind)
        form.Show()
        form.lbDados.Items.Clear()
    End Sub

    ''' <summary>
    ''' Builds drive/dados/Access/Northwind.mdb, the path that c:\dados\Access\Northwind.mdb maps
    ''' to, by piping Northwind.sql and then extraSql into the sqlite3 shell.
    ''' </summary>
    Private Shared Function MakeDrive(extraSql As String) As String
        Dim drive As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(drive, "dados", "Access")).FullName
        ' The path is quoted because the temp folder may contain spaces.
        Dim sqlite As Process = Process.Start(New ProcessStartInfo("sqlite3", """" & IO.Path.Combine(folder, "Northwind.mdb") & """") With {
            .UseShellExecute = False, .RedirectStandardInput = True})
        ' extraSql runs after the script has built the tables. For example, "DELETE FROM
        ' Categories;" leaves that table existing but empty.
        sqlite.StandardInput.Write(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Northwind.sql")) & extraSql)
        ' Closing stdin ends the sqlite3 session, so WaitForExit returns once the file is written.
        sqlite.StandardInput.Close()
        sqlite.WaitForExit()
        Return drive
    End Function

    ' Runs a job, closing each message box that it shows; returns their texts in order.
    Private Function Messages(job As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, and a message box's modal loop pumps
        ' messages, so ticks fire while job() is blocked inside the box. The Using stops the
        ' timer, so it cannot fire during later tests.
        Using closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick,
                Sub()
                    ' The list is copied first because closing a box changes Application.OpenForms
                    ' while it is being enumerated.
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If box IsNot form AndAlso box.Visible Then
                            ' Reads the message text from the box's private msgbox_text field
                            ' through reflection.
                            texts.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                            box.Close()
                        End If
                    Next
                End Sub
            closer.Start()
            job()
        End Using
        Return texts
    End Function

    Private Function GridCustomers() As String()
        Return (From row As DataGridViewRow In form.dgvDados.Rows Where Not row.IsNewRow
                Select CStr(row.Cells("CustomerID").Value)).ToArray()
    End Function

    ' How many of this process's open files are the database under the drive, as /proc lists them.
    Private Shared Function OpenHandles(drive As String) As Integer
        ' Each entry in /proc/<pid>/fd is a link to an open file. Counting the lines that contain
        ' the drive's path counts handles still held on its database.
        Dim ls As Process = Process.Start(New ProcessStartInfo("ls", "-l /proc/" & Process.GetCurrentProcess().Id & "/fd") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Return ls.StandardOutput.ReadToEnd().Split(vbLf).Count(Function(line) line.Contains(drive))
    End Function

    ''' <summary>
    ''' Subclasses the application class only to reach the protected OnCreateMainForm and its
    ''' MainForm.
    ''' </summary>
    Private Class ProgramStart
        Inherits Global.Menu_ListView.My.MyApplication

        Public Function CreatedMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub StartOpensTheSharedForm()
        Assert.Same(frmAcessoMSAccess.Instance(), New ProgramStart().CreatedMainForm())
    End Sub

    <Fact>
    Public Sub Button1FillsTheGridOrShowsTheError()
        form.Button1.PerformClick()
        Assert.Equal({"ALFA1", "BETA2", "GAMA3"}, GridCustomers())

        Environment.SetEnvironmentVariable("JET_DRIVE_ROOT", NoDatabase)
        ' With no database, the click must show exactly one non-empty error box, and the form must
        ' stay open.
        Dim shown As List(Of String) = Messages(Sub() form.Button1.PerformClick())
        Assert.Single(shown)
        Assert.NotEmpty(shown(0))
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub Button2BindsTheCustomersTableOrShowsTheError()
        form.Button2.PerformClick()
        Dim table As DataTable = form.dgvDados.DataSource
        Assert.Equal("Customers", table.TableName)
        Assert.Equal({"ALFA1", "BETA2", "GAMA3"}, GridCustomers())
        ' Zero means everything the click opened on the file was disposed once the grid was bound.
        Assert.Equal(0, OpenHandles(Northwind))

        Environment.SetEnvironmentVariable("JET_DRIVE_ROOT", NoDatabase)
        Assert.Single(Messages(Sub() form.Button2.PerformClick()))
        ' After a failed load, the grid is left unbound.
        Assert.Null(form.dgvDados.DataSource)
    End Sub

    <Fact>
    Public Sub Button3AndButton5ShowTheCustomersOfTheTypedCountry()
        form.cboPais.Text = "Portugal"
        form.Button3.PerformClick()
        Assert.Equal({"ALFA1", "GAMA3"}, GridCustomers())

        ' An empty country matches no customer, so the grid shows no rows.
        form.cboPais.Text = ""
        form.Button5.PerformClick()
        Assert.Empty(GridCustomers())
    End Sub

    <Fact>
    Public Sub Button4FillsTheGridAndOneCountryPerCustomer()
        form.Button4.PerformClick()
        Assert.Equal({"ALFA1", "BETA2", "GAMA3"}, GridCustomers())
        ' The combo gets one item per customer, duplicates kept. Its value is the customer ID, so
        ' the first item's value is ALFA1.
        Assert.Equal({"Portugal", "Spain", "Portugal"}, From item In form.cboPais.Items Select form.cboPais.GetItemText(item))
        Assert.Equal("ALFA1", form.cboPais.SelectedValue)
    End Sub

    <Fact>
    Public Sub ChoosingACountryFiltersTheGrid()
        form.Button4.PerformClick()
        ' Index 1 is the "Spain" item, which leaves only BETA2.
        form.cboPais.SelectedIndex = 1
        Assert.Equal({"BETA2"}, GridCustomers())
    End Sub

    <Fact>
    Public Sub Button7ShowsTheProductThatButton6Listed()
        ' Before Button6 has listed products, both parts around the separator are empty.
        Assert.Equal({" -- "}, Messages(Sub() form.Button7.PerformClick()))
        form.Button6.PerformClick()
        Assert.Equal({"Cafe torrado", "Bolo de mel", "Sumo de laranja"}, From item In form.cboProdutos.Items Select form.cboProdutos.GetItemText(item))
        form.cboProdutos.SelectedIndex = 1
        ' Selecting index 1 makes Button7 report "Bolo de mel" with value 2.
        Assert.Equal({"Bolo de mel -- 2"}, Messages(Sub() form.Button7.PerformClick()))
    End Sub

    <Fact>
    Public Sub Button8ShowsEachEmployeeThenEachCategory()
        ' Both employees come first, then both categories, each in its own box.
        Assert.Equal({"1  --  Moreira", "2  --  Tavares", "1  --  Bebidas", "2  --  Doces"}, Messages(Sub() form.Button8.PerformClick()))

        Environment.SetEnvironmentVariable("JET_DRIVE_ROOT", NoDatabase)
        Assert.Equal({"Can not open connection ! "}, Messages(Sub() form.Button8.PerformClick()))
    End Sub

    <Fact>
    Public Sub Button9ListsFiveLinesPerCustomer()
        form.Button9.PerformClick()
        Assert.Equal({"ALFA1", "Armazem Alfa", "Rita Nunes", "Rua das Flores 10", "Lisboa",
                      "BETA2", "Bodega Beta", "Pablo Ruiz", "Calle Mayor 5", "Madrid",
                      "GAMA3", "Casa Gama", "Joao Lima", "Avenida Central 99", "Porto"}, form.lbDados.Items.Cast(Of Object))
    End Sub

    <Fact>
    Public Sub Button10ListsEachCategoryOrSaysThereIsNone()
        form.Button10.PerformClick()
        Assert.Equal({"Codigo: 1", "Nome: Bebidas", "Descricao : Cafe, cha e sumos",
                      "Codigo: 2", "Nome: Doces", "Descricao : Bolos e biscoitos"}, form.lbDados.Items.Cast(Of Object))

        form.lbDados.Items.Clear()
        Environment.SetEnvironmentVariable("JET_DRIVE_ROOT", NoCategories)
        ' With the Categories table empty, the click shows one "Nao ha dados" box and adds nothing
        ' to the list.
        Assert.Equal({"Nao ha dados"}, Messages(Sub() form.Button10.PerformClick()))
        Assert.Empty(form.lbDados.Items)
    End Sub
End Class
