Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Reads the purchase history shown for one item of a purchase order.
    ''' </summary>
    Public Class IndentPreparationBLL

        ''' <summary>The item's three latest purchase receipts, newest first.</summary>
        Public Function GetlastThreePurchaseDetails(ByVal itemCode As String) As DataTable
            ' The second sort key orders receipts that share a date. LIMIT 3 returns fewer rows
            ' when the item has fewer receipts. The LEFT JOIN keeps a receipt whose supplier row
            ' is missing, with an empty suplier.
            Return GetTable("SELECT r.doc_no AS doc, r.bill_no AS bill, r.receipt_date AS day, su.suc_name AS suplier, r.itc_batchno, r.rate AS rates, r.rate * r.qty AS stkvalue," &
                            " r.qty, i.itc_purtype AS purchtype, r.free, i.itc_fretype AS freetype" &
                            " FROM purchase_receipt r JOIN item i ON i.it_code = r.it_code LEFT JOIN supplier su ON su.su_code = r.su_code" &
                            " WHERE r.it_code = @item ORDER BY r.receipt_date DESC, r.doc_no DESC LIMIT 3",
                            "item", itemCode)
        End Function

    End Class

End Namespace
