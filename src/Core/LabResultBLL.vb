Imports System.Configuration
Imports Cylaza.Sysatro.CAS.Domain
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>Reads and stores the histopathology report field settings in PostgreSQL.</summary>
    Public Class LabResultBLL
        ''' <summary>
        ''' Each call reads the "LabResult" entry from the configuration file, so both methods
        ''' connect with the connection string configured at that moment.
        ''' </summary>
        Private Shared ReadOnly Property ConnectionString As String
            Get
                Return ConfigurationManager.ConnectionStrings("LabResult").ConnectionString
            End Get
        End Property

        ''' <summary>Every field with HP_SLNO, HPC_REALNAME, HPC_DISPNAME and HPC_STATUS, by serial no.</summary>
        Public Function GetHistopathologySettings() As DataTable
            Dim tbl As New DataTable
            Using con As New NpgsqlConnection(ConnectionString)
                ' The quoted upper-case aliases set the column names that callers read from the
                ' DataTable, because PostgreSQL folds unquoted names to lower case; the rows come
                ' back ordered by serial no.
                Using adapter As New NpgsqlDataAdapter("SELECT hp_slno AS ""HP_SLNO"", hpc_realname AS ""HPC_REALNAME"", hpc_dispname AS ""HPC_DISPNAME"", hpc_status AS ""HPC_STATUS"" FROM histopathology_settings ORDER BY hp_slno", con)
                    adapter.Fill(tbl)
                End Using
            End Using
            Return tbl
        End Function

        ''' <summary>Stores each display name and status by serial no. in one transaction; True when every row was stored.</summary>
        Public Function UpdateHistoSetting(settings As List(Of HistopatholySettingDTO)) As Boolean
            Using con As New NpgsqlConnection(ConnectionString)
                con.Open()
                Using tran As NpgsqlTransaction = con.BeginTransaction()
                    For Each setting As HistopatholySettingDTO In settings
                        Using cmd As New NpgsqlCommand("UPDATE histopathology_settings SET hpc_dispname = @dispname, hpc_status = @status WHERE hp_slno = @slno", con, tran)
                            cmd.Parameters.AddWithValue("dispname", setting.DisplayName)
                            ' A Char status becomes a one-letter string, for instance 'Y' or 'N'.
                            cmd.Parameters.AddWithValue("status", setting.Status.ToString())
                            cmd.Parameters.AddWithValue("slno", setting.Slno)
                            ' Each update must touch exactly one row. An unknown serial no.
                            ' returns False, and leaving the Using blocks without Commit discards
                            ' the transaction, so the updates already made in this batch are not
                            ' kept.
                            If cmd.ExecuteNonQuery() <> 1 Then Return False
                        End Using
                    Next
                    tran.Commit()
                End Using
            End Using
            ' An empty list runs no update, and the method still commits and returns True.
            Return True
        End Function
    End Class
End Namespace
