Namespace Cylaza.Mediware.CAS.Core

    Public Class LabResultBLL

        ''' <summary>The hospital's lab outlet code, the first by code; empty when it has none.</summary>
        Public Function GetLabOutLet(ByVal hoCode As String) As String
            Dim dt As DataTable = GetTable("SELECT LB_CODE FROM LAB_OUTLET WHERE HO_CODE = @p0 ORDER BY LB_CODE LIMIT 1", hoCode)
            Return If(dt.Rows.Count > 0, dt.Rows(0)("LB_CODE").ToString(), "")
        End Function

        ''' <summary>The lab outlet's settings; an empty DTO when none are stored.</summary>
        Public Function GetLabParameter(ByVal hoCode As String, ByVal lbCode As String) As LABParameterSettingDTO
            Dim lab As New LABParameterSettingDTO
            Dim dt As DataTable = GetTable("SELECT ENABLE_SRVCE_NOSEARCH FROM LAB_OUTLET WHERE HO_CODE = @p0 AND LB_CODE = @p1", hoCode, lbCode)
            If dt.Rows.Count > 0 Then lab.EnableSrvceNosearch = dt.Rows(0)("ENABLE_SRVCE_NOSEARCH").ToString()
            Return lab
        End Function

        ''' <summary>The clinics (MH_CODE, MHC_DESC) by name: all for an empty code, else that one.</summary>
        Public Function GetMultiHospitals(ByVal code As String) As DataTable
            Return GetTable("SELECT MH_CODE, MHC_DESC FROM MULTI_HOSPITAL WHERE @p0 = '' OR MH_CODE = @p0 ORDER BY MHC_DESC", If(code, ""))
        End Function

        ''' <summary>The first result of a bill ("BW") or of a patient ("PW").</summary>
        Public Function GetPrintBlockResult(ByVal searchType As String, ByVal searchValue As String) As DataTable
            Return GetTable("SELECT PD_CODE, BMC_SLNO, BMC_CNT, TEST_PD_CODE, PT_NO, PT_NAME, PRINT_BLOCK FROM LAB_RESULT WHERE " &
                If(searchType = "PW", "PT_NO", "BMC_SLNO") & " = @p0 ORDER BY BMC_SLNO, BMC_CNT, TEST_PD_CODE, PD_CODE LIMIT 1", searchValue)
        End Function

        ''' <summary>Blocks (mode "B") or unblocks (mode "U") the printing of one result, or with chkAll "Y" of every result
        ''' of the bill, and logs it. False, with nothing written, for an empty reason or when no result matched.</summary>
        Public Function SaveUpdateUnBlockPrint(ByVal pdCode As String, ByVal bmcSlno As String, ByVal bmcCnt As String, ByVal testPdCode As String, ByVal ptNo As String,
                                               ByVal chkAll As String, ByVal userCode As String, ByVal reason As String, ByVal mode As String,
                                               ByVal dblVeri As String, ByVal fromVerification As String) As Boolean
            If String.IsNullOrWhiteSpace(reason) Then Return False
            Using con As SqliteConnection = OpenConnection(), tran As SqliteTransaction = con.BeginTransaction()
                Dim sql As String = "UPDATE LAB_RESULT SET PRINT_BLOCK = @p0 WHERE BMC_SLNO = @p1"
                If chkAll <> "Y" Then sql &= " AND PD_CODE = @p2 AND BMC_CNT = @p3 AND TEST_PD_CODE = @p4"
                If Execute(con, sql, If(mode = "B", "Y", "N"), bmcSlno, pdCode, bmcCnt, testPdCode) = 0 Then Return False
                Execute(con, "INSERT INTO LAB_PRINT_BLOCK_LOG (PD_CODE, BMC_SLNO, BMC_CNT, TEST_PD_CODE, PT_NO, CHK_ALL, USER_CODE, REASON, MODE, DBL_VERI, FROM_VERIFICATION, LOG_TIME)" &
                    " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                    pdCode, bmcSlno, bmcCnt, testPdCode, ptNo, chkAll, userCode, reason, mode, dblVeri, fromVerification, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                tran.Commit()
                Return True
            End Using
        End Function

        Friend Shared Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using con As SqliteConnection = OpenConnection(), da As New SqliteDataAdapter(Command(con, sql, values))
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Private Shared Function Execute(ByVal con As SqliteConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using cmd As SqliteCommand = Command(con, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Shared Function Command(ByVal con As SqliteConnection, ByVal sql As String, ByVal values() As Object) As SqliteCommand
            Dim cmd As New SqliteCommand(sql, con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Private Shared Function OpenConnection() As SqliteConnection
            Dim con As New SqliteConnection(ConfigurationManager.ConnectionStrings("Lab").ConnectionString)
            con.Open()
            Return con
        End Function

    End Class

End Namespace
