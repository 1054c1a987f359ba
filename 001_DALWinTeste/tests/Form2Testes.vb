Imports DALGeneric

' Each test opens Form2 as the program does, uses its controls by name and reads the
' contacts table afterwards through the program's own "MySQL" connection.
Public Class Form2Testes
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own instance, so the form, the captured titles and the unique name are
    ''' fresh per test, and Dispose cleans up after each one.
    ''' </summary>
    Private ReadOnly form As New Form2()
    ''' <summary>
    ''' Holds the titles of message boxes that relogio_Tick closed; Abrir and Clicar assert it is
    ''' empty, and CodigoVazioMostraOErro checks its exact contents.
    ''' </summary>
    Private ReadOnly caixas As New List(Of String)
    ''' <summary>
    ''' The "N" format gives 32 hex digits with no hyphens. Rows written under this name can be
    ''' found by name, and Dispose deletes them without touching other contacts.
    ''' </summary>
    Private ReadOnly nomeUnico As String = "Teste " & Guid.NewGuid().ToString("N")
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, including inside a message box's modal loop,
    ''' so it can close a box that would otherwise block PerformClick forever.
    ''' </summary>
    Private WithEvents relogio As New Timer With {.Interval = 300}

    ''' <summary>
    ''' The timer starts before Show so that a box raised while the form loads is closed. DoEvents
    ''' lets the load work and queued messages finish before the check.
    ''' </summary>
    Private Sub Abrir()
        relogio.Start()
        form.Show()
        Application.DoEvents()
        Assert.Empty(caixas)
    End Sub

    ' Closes any message box that a job shows, and keeps its title so the test fails on it.
    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        ' ToList copies the collection first, because closing a form changes Application.OpenForms
        ' during the loop.
        For Each aberto As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If aberto IsNot form Then
                caixas.Add(aberto.Text)
                aberto.Close()
            End If
        Next
    End Sub

    Private Sub Clicar(nome As String)
        CType(form.Controls(nome), Button).PerformClick()
        Application.DoEvents()
        Assert.Empty(caixas)
    End Sub

    ''' <summary>
    ''' codigo is an Object so that a test can pass either an Integer id or an empty string; CStr
    ''' turns both into text.
    ''' </summary>
    Private Sub Preencher(codigo As Object, nome As String)
        form.Controls("txtCodigo").Text = CStr(codigo)
        form.Controls("txtNome").Text = nome
        form.Controls("txtEmail").Text = nome & "@teste"
        form.Controls("txtSexo").Text = "F"
    End Sub

    Private Function Consultar(sql As String, valor As Object, Optional tipo As AcessoGenericoDB.TipoDeComando = AcessoGenericoDB.TipoDeComando.Datatable) As Object
        Dim parametros As New List(Of Common.DbParameter) From {AcessoGenericoDB.CriarParametro("@valor", DbType.String, valor)}
        Return AcessoGenericoDB.ExecutarComando("MySQL", sql, CommandType.Text, parametros, tipo)
    End Function

    Private Function Inserir(nome As String) As Integer
        ' Both statements run as one command, and the first cell of the result is the new id. The
        ' fixed email and sex are the values CliqueNaLinhaPreencheOsCampos expects.
        Return CInt(Consultar("INSERT INTO contatos (nome, email, sexo) VALUES (@valor, 'i@teste', 'M'); SELECT LAST_INSERT_ID()", nome).Rows(0)(0))
    End Function

    Private Function Contato(id As Integer) As DataRow
        Dim tabela As DataTable = Consultar("SELECT * FROM contatos WHERE id = @valor", id)
        ' Returns Nothing when no row matches, which ExcluirApagaOContato relies on.
        Return tabela.Rows.Cast(Of DataRow)().SingleOrDefault()
    End Function

    Private Function Grade() As DataGridView
        Return CType(form.Controls("dgvContatos"), DataGridView)
    End Function

    <Fact>
    Public Sub AoAbrirListaOsContatos()
        Dim id As Integer = Inserir(nomeUnico)
        Abrir()
        ' Integer.Equals(Object) is true only when the cell holds an Integer with the same value.
        Assert.Contains(Grade().Rows.Cast(Of DataGridViewRow)(), Function(linha) id.Equals(linha.Cells(0).Value) AndAlso nomeUnico.Equals(linha.Cells(1).Value))
    End Sub

    <Fact>
    Public Sub IncluirGravaOContato()
        Abrir()
        Preencher("", nomeUnico)
        Clicar("btnIncluir")
        Dim linha As DataRow = Consultar("SELECT * FROM contatos WHERE nome = @valor", nomeUnico).Rows(0)
        Assert.Equal(nomeUnico & "@teste", linha("email"))
        Assert.Equal("F", linha("sexo"))
    End Sub

    <Fact>
    Public Sub AlterarMudaOContato()
        ' The row starts with a different name, so the rename is observable. Because it ends up as
        ' nomeUnico, Dispose also removes it.
        Dim id As Integer = Inserir("Antes")
        Abrir()
        Preencher(id, nomeUnico)
        Clicar("btnAlterar")
        Dim linha As DataRow = Contato(id)
        Assert.Equal(nomeUnico, linha("nome"))
        Assert.Equal(nomeUnico & "@teste", linha("email"))
    End Sub

    <Fact>
    Public Sub ExcluirApagaOContato()
        Dim id As Integer = Inserir(nomeUnico)
        Abrir()
        Preencher(id, "")
        Clicar("btnExcluir")
        Assert.Null(Contato(id))
    End Sub

    <Fact>
    Public Sub CliqueNaLinhaPreencheOsCampos()
        Dim id As Integer = Inserir(nomeUnico)
        Abrir()
        Dim linha As Integer = Grade().Rows.Cast(Of DataGridViewRow)().First(Function(l) id.Equals(l.Cells(0).Value)).Index
        ' OnCellClick is protected, so reflection invokes it to raise CellClick as a user click on
        ' column 1 of the found row would.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grade(), {New DataGridViewCellEventArgs(1, linha)})
        Assert.Equal(CStr(id), form.Controls("txtCodigo").Text)
        Assert.Equal(nomeUnico, form.Controls("txtNome").Text)
        Assert.Equal("i@teste", form.Controls("txtEmail").Text)
        Assert.Equal("M", form.Controls("txtSexo").Text)
    End Sub

    <Fact>
    Public Sub LocalizarMostraSoOContato()
        Dim id As Integer = Inserir(nomeUnico)
        ' A second row with the same name means the grid must filter by code, not by name. The
        ' Single call ignores the grid's placeholder new row.
        Inserir(nomeUnico)
        Abrir()
        Preencher(id, "")
        Clicar("btnLocalizar")
        Assert.Equal(id, Grade().Rows.Cast(Of DataGridViewRow)().Single(Function(l) Not l.IsNewRow).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub CodigoVazioMostraOErro()
        Abrir()
        Preencher("", nomeUnico)
        ' PerformClick is used instead of Clicar because each click is expected to show one box,
        ' which the timer closes and records in order.
        For Each botao As String In {"btnExcluir", "btnAlterar", "btnLocalizar"}
            CType(form.Controls(botao), Button).PerformClick()
        Next
        Assert.Equal(Enumerable.Repeat("Erro ao acessar o banco de dados", 3), caixas)
    End Sub

    <Fact>
    Public Sub SairFechaAJanela()
        Abrir()
        Clicar("btnFechar")
        Assert.True(form.IsDisposed)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        relogio.Dispose()
        form.Dispose()
        ' This runs after the form is disposed and deletes every row left under this test's name.
        Consultar("DELETE FROM contatos WHERE nome = @valor", nomeUnico, AcessoGenericoDB.TipoDeComando.ExecuteNonQuery)
    End Sub
End Class
