Imports System.Data
Imports System.IO
Imports System.Web.Hosting
Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Writes to the sample workflow: accept, reject, free sample numbers, print labels and DOS
    ''' prints. Each batch runs in one Db.InTransaction, so one failing test leaves the whole batch
    ''' unchanged.
    ''' </summary>
    Public Class SampleCollectionBLL
        ''' <summary>"Y" when accepting or rejecting samples in this hospital asks for a user name and password.</summary>
        Public Function GetSampleAcceptAutorization(ByVal HoCode As String) As String
            ' A missing hospital row gives Nothing, which becomes "N". A NULL column gives DBNull,
            ' whose text is "".
            Return If(Db.Scalar("SELECT mhc_sampleacceptauth FROM multihospital WHERE mh_code = @p0", HoCode), "N").ToString()
        End Function

        ''' <summary>The work groups of the outlet's lab, a row for each test they take.</summary>
        Public Function GetWorkGroupDetails(ByVal HoCode As String, ByVal OutletCode As String) As DataTable
            ' The outlet code is matched as the lab code. A work group repeats once for each of
            ' its workgroupproc tests.
            Return Db.Table("SELECT p.pd_code, w.wg_code, w.wgc_desc FROM workgroup w JOIN workgroupproc p ON p.wg_code = w.wg_code" &
                " WHERE w.wg_lbcode = @p0 ORDER BY w.wgc_desc", OutletCode)
        End Function

        Public Function GetWorkNo(ByVal HoCode As String, ByVal LbCode As String) As DataTable
            Return Db.Table("SELECT wg_code, wgc_startchar, wgn_lastno FROM workgroup WHERE wg_lbcode = @p0", LbCode)
        End Function

        ''' <summary>Marks the tests accepted; stores the work groups and numbers given and moves each work group's
        ''' last number on to the highest LastNo used.</summary>
        Public Function AcceptSample(ByVal Samples As List(Of SampleCollectionDto)) As Object
            ' Answers InTransaction's Boolean as Object: True when every update committed.
            Return Db.InTransaction(
                Sub(conn)
                    For Each s In Samples
                        ' The smc_accepted = 'N' guard leaves a test that is already accepted
                        ' untouched (0 rows, no error). coalesce with Given keeps the stored work
                        ' group and worklist number when the page sends "". A non-numeric BillCnt
                        ' throws inside work, so the batch rolls back and answers False.
                        Db.Execute(conn, "UPDATE samplecollection SET smc_accepted = 'Y', smc_acceptedby = @p0, smc_accepteddate = now()," &
                            " tsc_wgcode = coalesce(@p1, tsc_wgcode), tsc_worklistno = coalesce(@p2, tsc_worklistno)" &
                            " WHERE bmc_slno = @p3 AND bmc_cnt = @p4 AND smc_tscpdcode = @p5 AND smc_slno = @p6 AND smc_accepted = 'N'",
                            s.UserCode, Given(s.WorkGroupCode), Given(s.WorkListNo), s.BillSlno, CInt(s.BillCnt), s.SubPdCode, s.SampleNo)
                        ' greatest never moves the last number back, so the order of the samples
                        ' does not matter. With wgn_lastno 40 and LastNo 42 then 41, the value
                        ' becomes 42 and stays 42.
                        If Given(s.WorkGroupCode) IsNot Nothing AndAlso Given(s.LastNo) IsNot Nothing Then
                            Db.Execute(conn, "UPDATE workgroup SET wgn_lastno = greatest(wgn_lastno, @p0) WHERE wg_code = @p1", CInt(s.LastNo), s.WorkGroupCode)
                        End If
                    Next
                End Sub)
        End Function

        ''' <summary>Records each test's rejection; rejected samples leave the worklist.</summary>
        Public Function RejectSample(ByVal Samples As List(Of SampleCollectionDto)) As Object
            Return Db.InTransaction(
                Sub(conn)
                    For Each s In Samples
                        ' Setting smc_rejected to 'Y' drops the test from every query here and in
                        ' LabResultBLL that requires smc_rejected = 'N'.
                        Db.Execute(conn, "UPDATE samplecollection SET smc_rejected = 'Y', smc_rejreason = @p0, smc_informedto = @p1," &
                            " smc_actionrequired = @p2, smc_rejectedby = @p3, smc_rejecteddate = now()" &
                            " WHERE bmc_slno = @p4 AND bmc_cnt = @p5 AND smc_tscpdcode = @p6 AND smc_slno = @p7",
                            s.RejctReason, s.informedto, s.actionrequired, s.UserCode, s.BillSlno, CInt(s.BillCnt), s.SubPdCode, s.SampleNo)
                    Next
                End Sub)
        End Function

        ''' <summary>The collected tests of a bill.</summary>
        Public Function GetSampleCollectionData(ByVal BmcSlno As String, ByVal PdCode As String, ByVal SubPdCode As String) As DataTable
            Return Db.Table("SELECT s.smc_slno, s.smc_accepted, s.tsc_entered, sp.pdc_desc AS sub, s.smc_marked, s.smc_date, s.bmc_slno," &
                " s.pd_code, s.smc_tscpdcode, s.bmc_cnt, st.smc_desc AS sample FROM samplecollection s" &
                " JOIN procedure sp ON sp.pd_code = s.smc_tscpdcode LEFT JOIN sampletype st ON st.sm_code = sp.sm_code" &
                " WHERE s.bmc_slno = @p0 AND s.smc_slno IS NOT NULL AND s.smc_rejected = 'N' ORDER BY s.bmc_cnt, sp.pdc_desc", BmcSlno)
        End Function

        ''' <summary>Frees the sample number of each test and logs the cancellation.</summary>
        Public Function DeleteSampleNumber(ByVal Samples As List(Of SampleCollectionDto)) As Boolean
            Return Db.InTransaction(
                Sub(conn)
                    For Each s In Samples
                        ' Clearing smc_slno removes the test from the worklist and from label
                        ' queries, which all require smc_slno IS NOT NULL. Matching on the old
                        ' SampleNo lets the log row below record the number that was freed.
                        Db.Execute(conn, "UPDATE samplecollection SET smc_slno = NULL, smc_date = NULL" &
                            " WHERE bmc_slno = @p0 AND bmc_cnt = @p1 AND pd_code = @p2 AND smc_tscpdcode = @p3 AND smc_slno = @p4",
                            s.BillSlno, CInt(s.BillCnt), s.MainPdCode, s.SubPdCode, s.SampleNo)
                        ' The 16 values map to @p0..@p15 in column order. A Sampledate of
                        ' Date.MinValue becomes Nothing, so it is stored as NULL.
                        Db.Execute(conn, "INSERT INTO samplecancellog (scl_bmcslno, scl_bmccnt, scl_pdcode, scl_pdcodesub, scl_smcslno, scl_sampledate," &
                            " scl_samplename, scl_ptno, scl_ptname, scl_remarks, scl_uscode, scl_username, scl_userdomain, scl_machine, scl_appname, scl_hocode)" &
                            " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15)",
                            s.BillSlno, CInt(s.BillCnt), s.MainPdCode, s.SubPdCode, s.SampleNo, If(s.Sampledate = Date.MinValue, Nothing, CObj(s.Sampledate)),
                            s.SampleName, s.PatientID, s.PatientName, s.Remarks, s.UserCode, s.UserName, s.UserDomainName, s.MachineName, s.AppName, s.MultiHospitalCode)
                    Next
                End Sub)
        End Function

        ''' <summary>The collected tests of the bills given as the page gives them ('B1','B2'), with what their labels print.</summary>
        Public Function GetBillDetailsByBillNos(ByVal BillNos As String, ByVal BmcSlnos As String, ByVal HoCode As String, ByVal PdCodes As String, ByVal GroupwiseView As String) As DataTable
            ' "'B1', 'B2'" becomes {"B1", "B2"}. An empty BmcSlnos gives {""}, which matches no
            ' bill.
            Dim bills = BmcSlnos.Split(","c).Select(Function(b) b.Trim().Trim("'"c)).ToArray()
            ' CObj passes the array as one value for = ANY(@p0). Without it, the String() would
            ' itself become the ParamArray and bind each bill separately.
            Return Db.Table("SELECT p.pt_no, p.ptc_name, b.bmd_date, p.ptn_yearage, p.ptn_monthage, p.ptn_dayage, p.ptc_sex, b.bmc_slno, b.bm_no," &
                " b.bmc_cacr, coalesce(p.ptc_prefix, '') AS prefix, b.bmc_ipop, g.pgc_alias, g.pgn_defabarcodeqty, s.smc_slno, sp.pdc_barcodechar," &
                " s.smc_date, st.smc_desc AS sample, sp.sm_code, mp.pdc_alias AS mainalias" &
                " FROM samplecollection s JOIN bill b ON b.bmc_slno = s.bmc_slno JOIN patient p ON p.pt_no = b.pt_no" &
                " JOIN procedure mp ON mp.pd_code = s.pd_code JOIN procedure sp ON sp.pd_code = s.smc_tscpdcode JOIN procgroup g ON g.pg_code = sp.pg_code" &
                " LEFT JOIN sampletype st ON st.sm_code = sp.sm_code" &
                " WHERE s.bmc_slno = ANY(@p0) AND s.smc_slno IS NOT NULL ORDER BY s.bmc_slno, s.smc_slno, s.bmc_cnt", CObj(bills))
        End Function

        ''' <summary>Label printer stand-in: writes the labels, each NoCopy times, to a text file under the site's
        ''' Barcode folder and answers the path the browser opens.</summary>
        Public Function SaveBarCodeData(ByVal Labels As List(Of SampleCollectionPrintDto)) As String
            ' No labels means no file and an empty answer.
            If Labels.Count = 0 Then Return ""
            ' A GUID name gives each call its own file, so concurrent prints never share one.
            Dim name = "Label" & Guid.NewGuid().ToString("N") & ".txt"
            Dim folder = HostingEnvironment.MapPath("~/Barcode")
            Directory.CreateDirectory(folder)
            Using w As New StreamWriter(Path.Combine(folder, name))
                For Each l In Labels
                    ' Each copy is five lines: patient, bill, the sample number between asterisks,
                    ' date and doctor, then a blank line. A NoCopy of 0 or less writes nothing for
                    ' that label.
                    For copy As Integer = 1 To l.NoCopy
                        w.WriteLine("{0} {1}  {2} {3}", l.Ptno, l.Ptname, l.Age, l.Gender)
                        w.WriteLine("Bill# {0} {1} {2}  Service# {3}", l.Bilno, l.BillType, l.PType, l.ServiceNo)
                        w.WriteLine("*{0}*  {1}  {2}", l.SampleNo, l.SampleChar, l.SampleType)
                        w.WriteLine("{0:dd/MM/yyyy hh:mm tt}  {1}", l.SampleDate, l.DocName)
                        w.WriteLine()
                    Next
                Next
            End Using
            ' The path is relative to a page one folder below the site root.
            Return "../Barcode/" & name
        End Function

        ''' <summary>Stores the tests of a DOS print under one new print number and answers it; "" for none or on failure.</summary>
        Public Function SavDosPrintDtlData(ByVal Tests As List(Of DOSPrintDetlDto)) As String
            ' An empty list returns before any sequence value is taken.
            If Tests.Count = 0 Then Return ""
            Dim printNo As Long
            Dim saved = Db.InTransaction(
                Sub(conn)
                    ' A PostgreSQL sequence value is not returned on rollback, so a failed save
                    ' leaves a gap in print numbers.
                    printNo = Db.Command(conn, "SELECT nextval('dosprintno')", {}).ExecuteScalar()
                    For Each t In Tests
                        ' With no column list, the values follow the table's column order: print
                        ' number, bill, sample number, main test, sub-test.
                        Db.Execute(conn, "INSERT INTO dosprintdetail VALUES (@p0, @p1, @p2, @p3, @p4)", CInt(printNo), t.DPN_BMCSLNO, t.DPC_SMCSLNO, t.PD_CODE, t.TSC_PDCODESUB)
                    Next
                End Sub)
            Return If(saved, printNo.ToString(), "")
        End Function

        ''' <summary>
        ''' Turns null and "" into Nothing. AcceptSample then binds NULL, so coalesce keeps the
        ''' stored value and the last-number update is skipped.
        ''' </summary>
        Private Shared Function Given(ByVal Value As String) As String
            Return If(String.IsNullOrEmpty(Value), Nothing, Value)
        End Function
    End Class
End Namespace
