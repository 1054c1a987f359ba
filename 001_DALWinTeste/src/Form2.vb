Imports System.Data.Common

Imports DALGeneric

Public Class Form2
    ''' <summary>
    ''' The grid is filled only here and in btnLocalizar_Click. The insert, update and delete
    ''' handlers do not reload it, so their changes appear only after a search or when the form is
    ''' opened again.
    ''' </summary>
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        carregaContatos()
    End Sub

    ''' <summary>
    ''' This is called only from Form2_Load.
    ''' </summary>
    Private Sub carregaContatos()
        ' Any failure, including from the data access layer, is shown in a message box instead of
        ' being raised. The grid then keeps whatever it showed before, which on first load is
        ' nothing.
        Try
            Dim dadosTb As DataSet
            Dim spNome As String = "listaContatos"


            ' Nothing is passed as the parameter list because listaContatos takes no input. If the
            ' returned DataSet has no tables, Tables(0) throws, and the Catch below reports it.
            dadosTb = AcessoGenericoDB.ExecutarComando("MySQL", spNome, CommandType.StoredProcedure, Nothing, AcessoGenericoDB.TipoDeComando.ExecuteDataSet)

            ' Only the first result set returned by the procedure is bound to the grid.
            dgvContatos.DataSource = dadosTb.Tables(0)
        Catch ex As Exception
            MessageBox.Show("Erro : " & ex.Message, "Erro ao acessar o banco de dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The text boxes are read outside the Try because reading Text cannot fail. The values go to
    ''' the procedure as typed, with no trimming or checks, so empty fields are sent as empty
    ''' strings.
    ''' </summary>
    Private Sub btnIncluir_Click(sender As Object, e As EventArgs) Handles btnIncluir.Click
        Dim nome As String = txtNome.Text
        Dim email As String = txtEmail.Text
        Dim sexo As String = txtSexo.Text

        ' No code is sent; the procedure receives only name, e-mail and sex.
        Dim parmTb As List(Of DbParameter) = New List(Of DbParameter)()
        ' The parameter names, with their leading underscore, must match the stored procedure's
        ' parameter names.
        parmTb.Add(AcessoGenericoDB.CriarParametro("_nome", DbType.String, nome))
        parmTb.Add(AcessoGenericoDB.CriarParametro("_email", DbType.String, email))
        parmTb.Add(AcessoGenericoDB.CriarParametro("_sexo", DbType.String, sexo))

        ' Only the database call is guarded. A failed insert leaves the text boxes unchanged, so
        ' the user can correct them and retry.
        Try
            Dim spNome As String = "salvaContato"
            AcessoGenericoDB.ExecutarComando("MySQL", spNome, CommandType.StoredProcedure, parmTb, AcessoGenericoDB.TipoDeComando.ExecuteNonQuery)

        Catch ex As Exception
            MessageBox.Show("Erro : " & ex.Message, "Erro ao acessar o banco de dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click

        Try
            ' The conversion sits inside the Try so bad input is reported like a database error.
            ' For example, "12" gives 12, while "" or "abc" throws FormatException and
            ' "9999999999" throws OverflowException, and in each case no procedure is called.
            Dim id As Integer = Convert.ToInt32(txtCodigo.Text)

            Dim parmTb As List(Of DbParameter) = New List(Of DbParameter)()
            parmTb.Add(AcessoGenericoDB.CriarParametro("_id", DbType.Int32, id))

            Dim spNome As String = "deletaContato"
            AcessoGenericoDB.ExecutarComando("MySQL", spNome, CommandType.StoredProcedure, parmTb, AcessoGenericoDB.TipoDeComando.ExecuteNonQuery)

        Catch ex As Exception
            MessageBox.Show("Erro : " & ex.Message, "Erro ao acessar o banco de dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnAlterar_Click(sender As Object, e As EventArgs) Handles btnAlterar.Click
        Try
            ' The code is converted before any parameter is built. An invalid code therefore stops
            ' the update before atualizaContato runs.
            Dim id As Integer = Convert.ToInt32(txtCodigo.Text)
            Dim nome As String = txtNome.Text
            Dim email As String = txtEmail.Text
            Dim sexo As String = txtSexo.Text

            Dim parmTb As List(Of DbParameter) = New List(Of DbParameter)()
            parmTb.Add(AcessoGenericoDB.CriarParametro("_id", DbType.String, id))
            parmTb.Add(AcessoGenericoDB.CriarParametro("_nome", DbType.String, nome))
            parmTb.Add(AcessoGenericoDB.CriarParametro("_email", DbType.String, email))
            parmTb.Add(AcessoGenericoDB.CriarParametro("_sexo", DbType.String, sexo))

            Dim spNome As String = "atualizaContato"
            AcessoGenericoDB.ExecutarComando("MySQL", spNome, CommandType.StoredProcedure, parmTb, AcessoGenericoDB.TipoDeComando.ExecuteNonQuery)

        Catch ex As Exception
            MessageBox.Show("Erro : " & ex.Message, "Erro ao acessar o banco de dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Clicking a row copies its values into the text boxes. From there they feed the code-based
    ''' handlers (update, delete and search) and the name, e-mail and sex fields used by insert and
    ''' update.
    ''' </summary>
    Private Sub dgvContatos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvContatos.CellClick
        ' Row index -1 is the column header row, which has no contact data.
        If e.RowIndex <> -1 Then

            ' Cells are read by position, so the order of the columns returned by listaContatos
            ' (code, name, e-mail, sex) must stay as it is. A DBNull cell makes CStr throw.
            txtCodigo.Text = CStr(dgvContatos.Rows(e.RowIndex).Cells(0).Value)
            txtNome.Text = CStr(dgvContatos.Rows(e.RowIndex).Cells(1).Value)
            txtEmail.Text = CStr(dgvContatos.Rows(e.RowIndex).Cells(2).Value)
            txtSexo.Text = CStr(dgvContatos.Rows(e.RowIndex).Cells(3).Value)

        End If
    End Sub

    Private Sub btnLocalizar_Click(sender As Object, e As EventArgs) Handles btnLocalizar.Click

        Try
            Dim id As Integer = Convert.ToInt32(txtCodigo.Text)

            Dim parmTb As List(Of DbParameter) = New List(Of DbParameter)()
            parmTb.Add(AcessoGenericoDB.CriarParametro("_id", DbType.Int32, id))

            Dim spNome As String = "listaContatoPorId"
            ' The grid is replaced with only the rows listaContatoPorId returns for this code. A
            ' code with no match leaves it empty until the form is loaded again.
            dgvContatos.DataSource = AcessoGenericoDB.ExecutarComando("MySQL", spNome, CommandType.StoredProcedure, parmTb, AcessoGenericoDB.TipoDeComando.ExecuteDataSet).Tables(0)

        Catch ex As Exception
            MessageBox.Show("Erro : " & ex.Message, "Erro ao acessar o banco de dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Close()
    End Sub
End Class
