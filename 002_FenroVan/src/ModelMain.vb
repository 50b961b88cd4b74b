' Wraps database access and a few UI helpers for the rest of the application. Two parallel sets of
' query helpers each create a clsConexion per call: the plain ones use the db_conn database and
' the _MX ones use db_conn_mx. They return Nothing or "0" on empty results rather than throwing.
' _addRequestTrack logs request and response pairs through _InsertUpdateData, and the DataSet
' helpers write the server name into the MDIParent1 status label.
Imports Microsoft.VisualBasic.FileIO
Imports System.Configuration
Imports System.Data.OleDb
Imports MerchantBLLWPF.Modelos
Imports MySqlConnector

Module ModelMain

    ''' <summary>
    ''' Returns the first column of the first row as text. With no rows it returns the integer 0,
    ''' which VB converts to the string "0", so "0" means either no row or a stored value of 0.
    ''' </summary>
    Public Function _execScalar(cmd As MySqlCommand) As String
        Dim _clsCon As New clsConexion
        Dim dtDatos As DataTable = _clsCon.TraeDataTable(cmd.CommandText, cmd.Parameters.ToArray, CommandType.Text)
        If dtDatos.Rows.Count > 0 Then
            Return dtDatos.Rows(0)(0).ToString
        End If
        Return 0
    End Function
    Public Function _GetDataSet(ByVal cmd As MySqlCommand, ByVal dsName As String) As DataSet
        Dim objConStr As MySqlConnection
        ' This connection is never opened. It only parses the db_conn string so its DataSource
        ' (server) can be shown in the status label, while the query itself runs through
        ' clsConexion.
        Dim _connStr As String = ConfigurationManager.ConnectionStrings("db_conn").ConnectionString
        objConStr = New MySqlConnection(_connStr)

        MDIParent1.MDIStatus_lbl.Text = objConStr.DataSource
        Dim _clsCon As New clsConexion
        Dim dsResult As DataSet = _clsCon.TraeDataSet(cmd.CommandText, cmd.Parameters.ToArray, CommandType.Text)
        If dsResult.Tables.Count > 0 Then
            Return dsResult
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns Nothing instead of an empty table when no rows match, so callers must test for
    ''' Nothing rather than Rows.Count.
    ''' </summary>
    Public Function _GetDataTable(ByVal cmd As MySqlCommand) As DataTable
        Dim _clsCon As New clsConexion
        Dim dtResult As DataTable = _clsCon.TraeDataTable(cmd.CommandText, cmd.Parameters.ToArray, CommandType.Text)
        If dtResult.Rows.Count > 0 Then
            Return dtResult
        End If
        Return Nothing
    End Function
    Public Function _InsertUpdateData(ByVal cmd As MySqlCommand) As Boolean
        Dim _clsCon As New clsConexion
        Dim intResult As Integer = _clsCon.EjecutaConsulta(cmd.CommandText, cmd.Parameters.ToArray, CommandType.Text)
        ' Treats a zero count from EjecutaConsulta as failure, so an UPDATE that matches no rows
        ' reports False.
        If intResult = 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Mirror of _execScalar against the _MX data source, with the same "0" result when there are
    ''' no rows.
    ''' </summary>
    Public Function _execScalar_MX(cmd As MySqlCommand) As String
        Dim _clsCon As New clsConexion
        Dim dtDatos As DataTable = _clsCon.TraeDataTable_MX(cmd.CommandText, cmd.Parameters.ToArray, CommandType.Text)
        If dtDatos.Rows.Count > 0 Then
            Return dtDatos.Rows(0)(0).ToString
        End If
        Return 0
    End Function
    Public Function _GetDataSet_MX(ByVal cmd As MySqlCommand, ByVal dsName As String) As DataSet
        Dim objConStr As MySqlConnection
        ' Same display-only use as in _GetDataSet, here reading the db_conn_mx server name.
        Dim _connStr As String = ConfigurationManager.ConnectionStrings("db_conn_mx").ConnectionString
        objConStr = New MySqlConnection(_connStr)

        MDIParent1.MDIStatus_lbl.Text = objConStr.DataSource
        Dim _clsCon As New clsConexion
        Dim dsResult As DataSet = _clsCon.TraeDataSet_MX(cmd.CommandText, cmd.Parameters.ToArray, CommandType.Text)
        If dsResult.Tables.Count > 0 Then
            Return dsResult
        End If
        Return Nothing
    End Function
    Public Function _GetDataTable_MX(ByVal cmd As MySqlCommand) As DataTable
        Dim _clsCon As New clsConexion
        Dim dtResult As DataTable = _clsCon.TraeDataTable_MX(cmd.CommandText, cmd.Parameters.ToArray, CommandType.Text)
        If dtResult.Rows.Count > 0 Then
            Return dtResult
        End If
        Return Nothing
    End Function
    Public Function _InsertUpdateData_MX(ByVal cmd As MySqlCommand) As Boolean
        Dim _clsCon As New clsConexion
        Dim intResult As Integer = _clsCon.EjecutaConsulta_MX(cmd.CommandText, cmd.Parameters.ToArray, CommandType.Text)
        If intResult = 0 Then
            Return False
        End If
        Return True
    End Function
    Public Function _ScrapBetween(ByVal HtmlBody As String, _
                          ByVal StartString As String, _
                          ByVal EndString As String)
        Try

            ' InStr is 1-based while Substring is 0-based. Example: for "ab<x>val</x>" with
            ' markers "<x>" and "</x>", Start is 3 and Substring(3) gives "x>val</x>". EndLn is
            ' then 6, and Substring(2, 3) yields "val".
            Dim Start As Integer = InStr(1, HtmlBody, StartString)
            If Start = 0 Then Return ""
            Dim HtmlLength As String = HtmlBody.Substring(Start)
            Dim EndLn As Integer = InStr(1, HtmlLength, EndString)
            HtmlLength = HtmlLength.Substring(Len(StartString) - 1, EndLn - Len(StartString))
            Return HtmlLength
        Catch ex As Exception
            ' A missing end marker makes EndLn 0 and the length negative, so Substring throws and
            ' the text between is reported as "".
            Return ""
        End Try
    End Function
    Public Sub _addRequestTrack(request_str, response_str, purchase_order_id, sale_order_id, source)
        Dim db_cmd2 As New MySqlCommand
        db_cmd2.CommandText = "INSERT INTO `pcg_request` (`request_str`, `response_str` , `purchase_order_id`, `sale_order_id`, `date_created`, `source`, user_id) VALUES ( @request_str, @response_str, @purchase_order_id, @sale_order_id, NOW(), @source, @user_id);"
        db_cmd2.Parameters.AddWithValue("@request_str", request_str)
        db_cmd2.Parameters.AddWithValue("@response_str", response_str)
        db_cmd2.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        db_cmd2.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        db_cmd2.Parameters.AddWithValue("@source", source)
        ' The user id is read from the main window's label text, so it is whatever that label
        ' currently shows.
        db_cmd2.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)

        _InsertUpdateData(db_cmd2)
    End Sub
    ''' <summary>
    ''' Counts iterations, not seconds: sec = 3 gives four DoEvents calls (0 to 3 inclusive), each
    ''' letting pending UI messages run.
    ''' </summary>
    Public Sub TestDoEvents(ByVal sec)
        Dim TimeTest As Integer = CInt(sec)
        For i As Integer = 0 To TimeTest
            My.Application.DoEvents()
        Next
    End Sub
End Module
