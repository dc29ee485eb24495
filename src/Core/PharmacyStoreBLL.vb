Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core

    Public Class PharmacyStoreBLL

        ''' <summary>A purchase order with its store, supplier and the user who entered it.</summary>
        Private Const PoJoins As String = " FROM po p JOIN store s ON s.st_code = p.st_code JOIN supplier su ON su.su_code = p.su_code JOIN users u ON u.usc_code = p.usc_code "

        ''' <summary>The decimals of the signed-in user's hospital.</summary>
        Public Function GetInventorySettingsForHospital() As DataTable
            Return GetTable("SELECT hon_decimal, hon_inventorydecimal FROM hospital WHERE ho_code = @ho", "ho", HttpContext.Current.Session("HoCode"))
        End Function

        ''' <summary>The hospital's POs in the status with PO date from..to, in the store of that code when it is not empty.</summary>
        Public Function POListforApproval(ByVal fromDate As DateTime, ByVal toDate As DateTime, ByVal byGrnDate As String, ByVal hoCode As String, ByVal code As String, ByVal status As String) As DataTable
            Return GetTable("SELECT p.poc_slno, p.po_no, to_char(p.pod_date, 'DD/MM/YYYY') AS pod_date, s.psc_desc, su.suc_name, p.poc_repname, p.pon_amount, p.poc_delivery," &
                            " to_char(p.pod_validupto, 'DD/MM/YYYY') AS pod_validupto, p.pod_validupto - current_date AS expiry, u.usc_name" & PoJoins &
                            "WHERE p.ho_code = @ho AND p.poc_status = @status AND p.pod_date BETWEEN @from AND @to AND (@code = '' OR p.st_code = @code)" &
                            " ORDER BY p.pod_date, p.poc_slno",
                            "ho", hoCode, "status", status, "from", fromDate, "to", toDate, "code", code)
        End Function

        ''' <summary>Approves every PO of the list in one transaction; changes nothing and returns False when one of them is no longer awaiting approval.</summary>
        Public Function UpdatePOApprDisp(ByVal list As List(Of POApprove)) As Boolean
            Using con As NpgsqlConnection = OpenConnection(), tran As NpgsqlTransaction = con.BeginTransaction()
                For Each po As POApprove In list
                    Using cmd As NpgsqlCommand = CreateCommand("UPDATE po SET poc_status = 'A', po_appr_usr = @usr, poc_appremark = @remark, pod_apprdate = now()" &
                                                               " WHERE poc_slno = @slno AND poc_status = 'B'", con, tran,
                                                               {"usr", po.PO_APPR_USR, "remark", po.POC_APPREMARK, "slno", po.POC_SLNO})
                        If cmd.ExecuteNonQuery() = 0 Then Return False
                    End Using
                Next
                tran.Commit()
            End Using
            Return True
        End Function

        ''' <summary>One row per item line of the PO, with the header columns on each.</summary>
        Public Function GetPOINDetl(ByVal pocslno As Integer, ByVal hocode As String) As DataTable
            Return GetTable("SELECT p.po_no, to_char(p.pod_date, 'DD/MM/YYYY') AS pod_date, s.psc_desc, u.usc_name, su.suc_name, p.poc_ordertype AS typedesc, p.poc_remark, p.pon_amount," &
                            " d.sl, d.it_code, i.itc_desc, i.itc_alias, d.pdn_qty, i.itc_purtype, d.pdn_free, i.itc_fretype, d.pdn_rate, d.pdn_mrp, d.pdn_disper, d.pdn_disamt," &
                            " t.txc_desc, d.pdn_taxamt, d.pdn_value" & PoJoins &
                            "JOIN po_detail d ON d.poc_slno = p.poc_slno JOIN item i ON i.it_code = d.it_code LEFT JOIN tax t ON t.tx_code = d.tx_code" &
                            " WHERE p.poc_slno = @slno AND p.ho_code = @ho ORDER BY d.sl",
                            "slno", pocslno, "ho", hocode)
        End Function

        ''' <summary>The hospital's stores that pass the filter SQL, as given; "Y" keeps the central stores only.</summary>
        Public Function GetStore(ByVal hoCode As String, ByVal stCode As String, ByVal filterSql As String, ByVal centralStoreFil As String) As DataTable
            Return GetTable("SELECT psc_desc, st_code FROM store WHERE ho_code = @ho AND (@st = '' OR st_code = @st) AND (@central = 'N' OR psc_central = 'Y') AND " & filterSql &
                            " ORDER BY psc_desc",
                            "ho", hoCode, "st", stCode, "central", centralStoreFil)
        End Function

    End Class

End Namespace
