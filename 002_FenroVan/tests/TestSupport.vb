Imports System.Configuration
Imports MySqlConnector
Imports Telerik.WinControls

''' <summary>
''' What the tests share: SQL against the test database, and the message boxes the code shows
''' (RadMessageBox through the stand-in's hook, MsgBox/MessageBox by closing the box as it opens).
''' </summary>
Friend Module TestSupport

    Public Function Exec(sql As String, ParamArray values() As Object) As Long
        Using cn As New MySqlConnection(ConfigurationManager.ConnectionStrings("db_conn").ConnectionString)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
                Return cmd.LastInsertedId
            End Using
        End Using
    End Function

    Public Function Table(sql As String, ParamArray values() As Object) As DataTable
        Using cn As New MySqlConnection(ConfigurationManager.ConnectionStrings("db_conn").ConnectionString)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Dim dt As New DataTable
                dt.Load(cmd.ExecuteReader())
                Return dt
            End Using
        End Using
    End Function

    Public Function Scalar(sql As String, ParamArray values() As Object) As Object
        Dim dt = Table(sql, values)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    ''' <summary>Texts of the message boxes shown since the last Reset.</summary>
    Public ReadOnly Property Messages As New List(Of String)
    ''' <summary>The answer given to a RadMessageBox/MsgBox that asks a question.</summary>
    Public Property Answer As DialogResult = DialogResult.Yes

    Private WithEvents BoxCloser As Timer

    ''' <summary>Starts recording message boxes: call at the start of every test that can show one.</summary>
    Public Sub Reset()
        Messages.Clear()
        Answer = DialogResult.Yes
        RadMessageBox.Responder = Function(text, caption, buttons, icon)
                                      Messages.Add(text)
                                      Return If(buttons = MessageBoxButtons.OK, DialogResult.OK, Answer)
                                  End Function
        If BoxCloser Is Nothing Then
            BoxCloser = New Timer With {.Interval = 50}
            BoxCloser.Start()
        End If
    End Sub

    'A MsgBox/MessageBox runs its own message loop on the test thread, so this timer finds it open and answers it.
    Private Sub BoxCloser_Tick(sender As Object, e As EventArgs) Handles BoxCloser.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(field Is Nothing, f.Text, CStr(field.GetValue(f))))
                f.DialogResult = If(f.Controls.Cast(Of Control).Any(Function(c) c.Text.Contains("Yes") Or c.Text.Contains("Sí")), Answer, DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>The program's default form instances (its My.Forms), as its own code reaches them.</summary>
    Public ReadOnly Property Forms As Global.FenroVan.My.MyProject.MyForms
        Get
            Return Global.FenroVan.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs the WinForms messages that are waiting (Load, shown events).</summary>
    Public Sub Pump()
        Application.DoEvents()
    End Sub
End Module
