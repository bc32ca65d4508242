Imports System.Data
Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Read-only queries for the lab's sample receipt page. Each method runs one query through Db.
    ''' </summary>
    Public Class LabResultBLL
        Public Function GetLabParameter(ByVal HoCode As String, ByVal LbCode As String) As LABParameterSettingDTO
            Dim dt = Db.Table("SELECT * FROM labparameter WHERE lp_hocode = @p0 AND lp_lbcode = @p1", HoCode, LbCode)
            Dim param As New LABParameterSettingDTO
            ' When the lab has no labparameter row, every property stays Nothing. Only the first
            ' row is read.
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    param.SCRequired = .Item("lpc_screquired")
                    param.WorkListRequired = .Item("lpc_worklistrequired")
                    param.BacodeQtyFromProgroup = .Item("lpc_barcodeqtyfromprogroup")
                    param.ShowCancelReason = .Item("lpc_showcancelreason")
                    param.EnableSrvceNosearch = .Item("lpc_enablesrvcenosearch")
                    param.GroupwiseView = .Item("lpc_groupwiseview")
                End With
            End If
            Return param
        End Function

        ''' <summary>The lab of a hospital.</summary>
        Public Function GetLabOutLet(ByVal HoCode As String) As String
            ' min picks one code even if the hospital has several labs. Over no rows, min still
            ' yields one NULL row. DBNull.Value.ToString() is "", so a hospital without labs
            ' answers "".
            Return If(Db.Scalar("SELECT min(lb_code) FROM lab WHERE lb_hocode = @p0", HoCode), "").ToString()
        End Function

        Public Function GetLabCancelReasonMaster() As DataTable
            Return Db.Table("SELECT rs_code, rsc_desc FROM reason ORDER BY rsc_desc")
        End Function

        Public Function GetProcedureGroups(ByVal ModuleCode As String, ByVal UserCode As String) As DataTable
            Return Db.Table("SELECT pg_code, pgc_desc FROM procgroup ORDER BY pgc_desc")
        End Function

        ''' <summary>The lab's worklist: collected samples pending acceptance, or, with AcceptedSamples, the accepted ones
        ''' whose results are not entered; collected between FromDate and ToDate unless they are Date.MinValue.</summary>
        Public Function GetSammpleReceiptData(ByVal LbCode As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal AcceptedSamples As Boolean) As DataTable
            ' The main test (mp) and the sub-test (sp) both come from procedure. Sample type and
            ' hospital are left-joined so rows without them still appear. Only rows that have a
            ' sample number, are not rejected and have no entered results are listed.
            Dim sql = "SELECT s.smc_slno, s.smc_date, b.bm_no, b.pt_no, p.ptc_servno, b.bmc_ipop, sp.pg_code, s.tsc_frmhcode, h.mhc_desc, h.mhc_alias," &
                " b.bmc_cacr, p.ptc_name, mp.pdc_desc AS maintest, sp.pdc_desc, s.tsc_worklistno, s.bmc_slno, s.bmc_cnt, s.pd_code, s.smc_tscpdcode," &
                " s.smc_accepted AS acceptstatus, st.smc_desc AS sample, s.tsc_wgcode AS wg_code" &
                " FROM samplecollection s JOIN bill b ON b.bmc_slno = s.bmc_slno JOIN patient p ON p.pt_no = b.pt_no" &
                " JOIN procedure mp ON mp.pd_code = s.pd_code JOIN procedure sp ON sp.pd_code = s.smc_tscpdcode" &
                " LEFT JOIN sampletype st ON st.sm_code = sp.sm_code LEFT JOIN multihospital h ON h.mh_code = s.tsc_frmhcode" &
                " WHERE s.tsc_lbcode = @p0 AND s.smc_slno IS NOT NULL AND s.smc_rejected = 'N' AND s.tsc_entered = 'N' AND s.smc_accepted = @p1"
            ' @p2 and @p3 are always bound, even when these filters are not appended.
            If FromDate <> Date.MinValue Then sql &= " AND s.smc_date >= @p2"
            If ToDate <> Date.MinValue Then sql &= " AND s.smc_date < @p3"
            ' The end date moves one day forward and is compared with "<", so the whole ToDate day
            ' counts. From 5 Mar 14:30 to 7 Mar gives >= 5 Mar 00:00 and < 8 Mar 00:00.
            ' Date.MinValue.AddDays(1) is still valid; Date.MaxValue as ToDate would throw
            ' ArgumentOutOfRangeException.
            Return Db.Table(sql & " ORDER BY s.smc_date, s.bmc_slno, s.bmc_cnt", LbCode, If(AcceptedSamples, "Y", "N"), FromDate.Date, ToDate.Date.AddDays(1))
        End Function

        Public Function GetDocNameForBill(ByVal BmcSlno As String) As DataTable
            ' coalesce turns a missing doctor name into "".
            Return Db.Table("SELECT coalesce(b.bmc_docname, '') AS doc_name, p.ptc_servno FROM bill b JOIN patient p ON p.pt_no = b.pt_no WHERE b.bmc_slno = @p0", BmcSlno)
        End Function
    End Class
End Namespace
