Imports System.Data.OleDb
''' <summary>
''' The program's Access file, bmzxdb.MDB beside the program, reached through OleDb as dbcopy
''' reaches it. The connection stays open from the first call until disp.
''' </summary>
Module ClassDB
    Private conn As OleDbConnection

    Private Function opconn() As OleDbConnection
        If conn Is Nothing Then
            Dim scy As String = Application.StartupPath
            If scy.Last <> "\" Then scy = scy & "\"
            conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & scy & "bmzxdb.MDB")
        End If
        If conn.State <> ConnectionState.Open Then conn.Open()
        Return conn
    End Function

    Public Function GetDataSet(ByVal sql As String) As DataTable
        Dim ds As New DataSet
        Dim da As New OleDbDataAdapter(sql, opconn())
        da.Fill(ds, "bmtb")
        Return ds.Tables(0)
    End Function

    ''' <summary>The count of rows the statement changed, or -1 when it fails.</summary>
    Public Function ExecuteNonQuery(ByVal sql As String) As Integer
        Try
            Dim cmd As New OleDbCommand(sql, opconn())
            ExecuteNonQuery = cmd.ExecuteNonQuery()
            cmd.Dispose()
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Sub disp()
        If conn IsNot Nothing Then
            conn.Close()
            conn.Dispose()
            conn = Nothing
        End If
    End Sub
End Module
