' Loads rows from one local database file through OLE DB and shows them in the form's grid, combo
' boxes, list box or message boxes. Each query handler builds its own connection from the same
' connection string, opens it, reads into a DataSet through a data adapter or streams with a data
' reader, then closes it, so nothing is kept between clicks. The country combo filled by Button4
' feeds GetDataSource, which Button3, Button5 and the combo's selection change all call to
' refilter the grid. The product combo filled by Button6 is read back by Button7, and a shared
' Instance method hands out one lazily created form.
Imports System.Data.OleDb

Public Class frmAcessoMSAccess

#Region "SINGLETON"
    ''' <summary>
    ''' Creates the form on the first call and returns that same object, held in sForm, on every
    ''' later call.
    ''' </summary>
    Public Shared Function Instance() As frmAcessoMSAccess
        If (sForm Is Nothing) Then
            sForm = New frmAcessoMSAccess
        End If

        Return sForm
    End Function

    Private Shared sForm As frmAcessoMSAccess = Nothing
#End Region

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        conectar()
    End Sub

    ''' <summary>
    ''' Fill is called without a table name, so it creates a table named "Table"; that is why the
    ''' grid binds by index 0 rather than by name.
    ''' </summary>
    Private Sub conectar()
        Dim dCommand As OleDb.OleDbCommand
        Dim dAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        Dim dConexao As OleDb.OleDbConnection
        Dim dDataset As DataSet = New DataSet
        Dim stringSQL As String
        Dim conexao_string As String

        conexao_string = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\dados\Access\Northwind.mdb"

        stringSQL = "Select * from Customers"

        dConexao = New OleDb.OleDbConnection(conexao_string)
        Try
            dConexao.Open()

            dCommand = New OleDb.OleDbCommand(stringSQL, dConexao)
            dAdapter.SelectCommand = dCommand

            dAdapter.Fill(dDataset)

            dAdapter.Dispose()
            dCommand.Dispose()
            ' The connection was opened before Fill, so Fill leaves it open, and it has to be
            ' closed here explicitly.
            dConexao.Close()

            'carrega Grid
            dgvDados.DataSource = dDataset.Tables(0)

        Catch ex As Exception
            ' Any failure in opening, filling or binding lands here, and the grid keeps whatever
            ' source it had before.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same query as conectar but names the table Customers in Fill and closes the
    ''' connection in Finally, so it is closed whether or not Fill throws.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim strConnection As String
        Dim DbConnection As OleDbConnection
        Dim DbDataAdapter As OleDbDataAdapter
        Dim DataSet As DataSet

        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
        & "c:\dados\Access\Northwind.mdb"

        DbConnection = New OleDbConnection(strConnection)

        Dim strSql As String = "SELECT * from Customers"
        ' This adapter constructor builds the SelectCommand itself from the SQL text and the
        ' connection.
        DbDataAdapter = New OleDbDataAdapter(strSql, DbConnection)
        DataSet = New DataSet

        Try
            DbConnection.Open()
            DbDataAdapter.Fill(DataSet, "Customers")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DbConnection.Close()
        End Try

        ' When Open or Fill fails, no "Customers" table exists, the lookup returns Nothing and the grid is
        ' unbound.
        dgvDados.DataSource = DataSet.Tables("Customers")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        dgvDados.DataSource = GetDataSource()
    End Sub

    ''' <summary>
    ''' Returns customers whose country equals the combo's text exactly, as a view the grid can bind
    ''' to; when the database can't be read, shows why and returns Nothing.
    ''' </summary>
    Protected Function GetDataSource() As ICollection

        Dim cn As OleDbConnection
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim dtview As DataView

        Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;" _
            & "Data Source=c:\dados\Access\Northwind.mdb"

        cn = New OleDbConnection(strConn)

        Try
            cn.Open()

            Dim strSql As String = "SELECT * FROM Customers" _
                & " WHERE country = ?"

            da = New OleDbDataAdapter(strSql, cn)
            ' OLE DB binds ? placeholders by position, not by the name given here, so this one
            ' parameter fills the single ? in the WHERE clause. For example, with combo text
            ' "Brazil" only rows whose country is that value come back.
            da.SelectCommand.Parameters.AddWithValue("country", cboPais.Text)
            ds = New DataSet

            da.Fill(ds)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Returning here still runs Finally, so the connection is closed before callers
            ' receive Nothing and the grid is unbound.
            Return Nothing
        Finally
            cn.Close()
        End Try
        ' This line is reached only after Fill succeeded, so ds is set. When no country matches,
        ' the table has zero rows and the grid shows an empty view.
        dtview = New DataView(ds.Tables(0))

        Return dtview

    End Function

    ''' <summary>
    ''' Two adapters share the open connection and fill one DataSet. Customers lands at index 0 and
    ''' Countries at index 1 because tables are added in Fill order.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim da1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        Dim da2 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        Dim cmd1 As OleDb.OleDbCommand
        Dim cmd2 As OleDb.OleDbCommand
        Dim cnn As OleDb.OleDbConnection
        Dim connstr As String
        Dim ds As DataSet = New DataSet
        Dim sql1 As String
        Dim sql2 As String

        connstr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=c:\dados\Access\Northwind.mdb"

        sql1 = "Select * from Customers"
        sql2 = "Select CustomerID, Country from Customers"

        cnn = New OleDb.OleDbConnection(connstr)
        Try
            cnn.Open()

            cmd1 = New OleDb.OleDbCommand(sql1, cnn)
            cmd2 = New OleDb.OleDbCommand(sql2, cnn)

            da1.SelectCommand = cmd1
            da2.SelectCommand = cmd2

            da1.Fill(ds, "Customers")
            da2.Fill(ds, "Countries")

            da1.Dispose()
            cmd1.Dispose()
            da2.Dispose()
            cmd2.Dispose()
            cnn.Close()

            ' The combo gets one entry per customer, so a country appears once for every customer
            ' in it, and each entry's value is that customer's ID.
            cboPais.DataSource = ds.Tables(1)
            cboPais.ValueMember = "CustomerID"
            cboPais.DisplayMember = "Country"


            ' The grid binding comes last, so it shows all customers even if a selection change on
            ' the combo has already refiltered it.
            dgvDados.DataSource = ds.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        dgvDados.DataSource = GetDataSource()
    End Sub

    ''' <summary>
    ''' Re-queries the database on each selection change, filtering by the combo's text rather than
    ''' its SelectedValue, which holds a customer ID.
    ''' </summary>
    Private Sub cboPais_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPais.SelectedIndexChanged
        dgvDados.DataSource = GetDataSource()
    End Sub

    ''' <summary>
    ''' Loads product IDs and names into cboProdutos so that Button7 can read back the chosen name
    ''' and ID.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim connectionString As String = Nothing
        Dim connection As OleDbConnection
        Dim command As OleDbCommand
        Dim da As New OleDbDataAdapter()
        Dim ds As New DataSet()
        Dim sql As String = Nothing

        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=c:\dados\Access\Northwind.mdb"
        sql = "select  productId, productName from Products"

        connection = New OleDbConnection(connectionString)
        Try
            connection.Open()
            command = New OleDbCommand(sql, connection)
            da.SelectCommand = command
            da.Fill(ds)

            da.Dispose()
            command.Dispose()
            connection.Close()


            cboProdutos.DataSource = ds.Tables(0)
            cboProdutos.ValueMember = "ProductId"
            cboProdutos.DisplayMember = "ProductName"

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' SelectedValue holds a ProductId only after Button6 has bound the list; before that it is empty.
        MsgBox(cboProdutos.Text & " -- " & cboProdutos.SelectedValue?.ToString)
    End Sub

    ''' <summary>
    ''' Reuses one adapter and command for two queries by swapping CommandText between Fills, which
    ''' puts Employees at index 0 and Categories at index 1.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        Dim cmd As OleDb.OleDbCommand
        Dim cnn As OleDb.OleDbConnection
        Dim connstr As String
        Dim ds As DataSet = New DataSet
        Dim sql1 As String
        Dim sql2 As String

        connstr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=c:\dados\Access\Northwind.mdb"
        sql1 = "Select * from Employees"
        sql2 = "Select * from Categories"

        cnn = New OleDb.OleDbConnection(connstr)

        Try
            cnn.Open()

            cmd = New OleDb.OleDbCommand(sql1, cnn)
            da.SelectCommand = cmd
            da.Fill(ds, "Employees")
            da.SelectCommand.CommandText = sql2
            da.Fill(ds, "Categories")
            da.Dispose()
            cmd.Dispose()
            cnn.Close()

            ' Shows one message box per row with the row's first two columns, so a table of n rows
            ' needs n clicks before the next loop starts.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                MsgBox(ds.Tables(0).Rows(i)(0) & "  --  " & ds.Tables(0).Rows(i)(1))
            Next


            For i As Integer = 0 To ds.Tables(1).Rows.Count - 1
                MsgBox(ds.Tables(1).Rows(i)(0) & "  --  " & ds.Tables(1).Rows(i)(1))
            Next


        Catch ex As Exception
            ' Any failure, not only one from opening the connection, shows this same fixed text
            ' instead of the exception's message.
            MsgBox("Can not open connection ! ")
        End Try
    End Sub

    ''' <summary>
    ''' Streams Customers rows with a data reader and adds five fields of each row as separate list
    ''' box entries, so every customer takes five lines.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Dim stringSQL As String
        Dim conexao_string As String

        conexao_string = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=c:\dados\Access\Northwind.mdb"

        stringSQL = "SELECT * FROM Customers"

        'criar conexao
        Dim conn As New OleDbConnection(conexao_string)
        ' Create Command
        Dim comm As New OleDbCommand(stringSQL, conn)

        Dim dr As OleDbDataReader = Nothing

        Try
            conn.Open()
            dr = comm.ExecuteReader

            Do While dr.Read()
                ' GetString requires a non-null text value. A null here throws, ends the loop in
                ' the Catch, and leaves the rows already added in the list.
                lbDados.Items.Add(dr.GetString(0))

                lbDados.Items.Add(dr.GetString(1))

                lbDados.Items.Add(dr.Item(2))

                ' Looked up by column name rather than by ordinal, so it follows the Address
                ' column wherever that column sits in the result.
                lbDados.Items.Add(dr("Address"))
                lbDados.Items.Add(dr.GetString(5))

            Loop

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' dr stays Nothing if Open or ExecuteReader fails, which is why it is checked; the
            ' reader is closed before its connection.
            If dr IsNot Nothing Then dr.Close()
            conn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Works like Button9 but labels each field and checks HasRows first, so an empty Categories
    ''' result shows a message instead of silently adding nothing.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        Dim stringSQL As String
        Dim conexao_string As String

        conexao_string = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=c:\dados\Access\Northwind.mdb"

        Dim dr As OleDbDataReader = Nothing

        stringSQL = "SELECT * FROM Categories"

        'criar conexao
        Dim conn As New OleDbConnection(conexao_string)
        ' Create Command
        Dim comm As New OleDbCommand(stringSQL, conn)

        Try
            conn.Open()
            dr = comm.ExecuteReader
            ' Carrega Dados
            If dr.HasRows Then

                While dr.Read()
                    lbDados.Items.Add("Codigo: " & dr("CategoryID").ToString)
                    lbDados.Items.Add("Nome: " & dr.GetString(1))
                    lbDados.Items.Add("Descricao : " + dr(2))


                End While


            Else
                MessageBox.Show("Nao ha dados")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If dr IsNot Nothing Then dr.Close()
            conn.Close()
        End Try


    End Sub
End Class
