Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class InPatientBLL

        Private Const HeldBedsSql As String = "from room_allocation r join admission a on a.ip_no = r.ip_no join bed b on b.bd_code = r.bd_code " &
            "join room_category c on c.rc_code = b.rc_code join room_type t on t.rt_code = r.rt_code " &
            "join nursing_station n on n.ns_code = b.ns_code where r.ip_no = @p0 and r.rmd_releasedate is null "

        ''' <summary>The admission and its current patient bed. The page leaves the further filter empty.</summary>
        Public Function GetPatientBedInfoById(ByVal sIpNo As String, ByVal ParamArray aFilters() As String) As DataTable
            Return GetTable("select a.admit_date as admission_date, a.doctor_name, n.ns_name as nursing_station, b.bed_no as bed_number, " &
                            "t.rt_desc as room_type, r.rmc_occupby as occupy_by, r.rmd_occupdate as occupy_date " & HeldBedsSql &
                            "and r.rmc_occupby = 'P' order by r.rmd_occupdate desc", sIpNo)
        End Function

        ''' <summary>Every bed the admission holds now, the patient's and the bystanders'.</summary>
        Public Function GetBedDetailsOfPatientByIpNo(ByVal sIpNo As String) As DataTable
            Return GetTable("select row_number() over (order by r.rm_slno) as sl_n0, c.rmc_desc, b.bed_no, b.bd_code, r.rmc_occupby, " &
                            "r.rmd_occupdate, t.rt_desc as room_type, n.ns_name as nur_station, b.bdc_sharedbed, r.rm_slno " & HeldBedsSql &
                            "order by r.rm_slno", sIpNo)
        End Function

        ''' <summary>
        ''' LA before the admission, LL before the occupy date of the latest held bed, LG before now
        ''' less the hospital's grace hours, ER when the check fails, else OK.
        ''' </summary>
        Public Function CheckOccupDate(ByVal dOccupyDate As Date, ByVal sIpNo As String) As String
            Try
                Dim oRow As DataRow = GetTable("select a.admit_date, (select max(r.rmd_occupdate) from room_allocation r " &
                    "where r.ip_no = a.ip_no and r.rmd_releasedate is null) as last_occupdate, " &
                    "localtimestamp - make_interval(hours => p.ipn_gracehours) as grace_date " &
                    "from admission a join ip_param p on p.ho_code = a.ho_code where a.ip_no = @p0", sIpNo).Rows(0)
                If dOccupyDate < CDate(oRow("admit_date")) Then
                    Return "LA"
                ElseIf Not IsDBNull(oRow("last_occupdate")) AndAlso dOccupyDate < CDate(oRow("last_occupdate")) Then
                    Return "LL"
                ElseIf dOccupyDate < CDate(oRow("grace_date")) Then
                    Return "LG"
                End If
                Return "OK"
            Catch ex As Exception
                Dim genFunction As New GenFunction
                genFunction.AddToLogFile("Method : CheckOccupDate , Exception: " & ex.Message, ex, "", "")
                Return "ER"
            End Try
        End Function

        ''' <summary>One row: CurrentDate, the database's time as dd/MM/yyyy hh:mm:ss AM/PM.</summary>
        Public Function GetCurrentDate() As DataTable
            Return GetTable("select to_char(localtimestamp, 'DD/MM/YYYY HH12:MI:SS AM') as ""CurrentDate""")
        End Function

        ''' <summary>
        ''' Releases the held bed Slno of the admission at OccupyDate and begins the allocation of
        ''' BedNo, in one transaction. True when committed; False, with nothing changed, otherwise.
        ''' </summary>
        Public Function SaveBedShift(ByVal oDto As BedAllocationDto) As Boolean
            Try
                Using oConn = Connect(), oTran = oConn.BeginTransaction()
                    If NewCommand(oConn, "update room_allocation set rmd_releasedate = @p0, upd_module = @p1, upd_user = @p2 " &
                                  "where rm_slno = @p3 and ip_no = @p4 and rmd_releasedate is null",
                                  oDto.OccupyDate, oDto.UPDMODULE, oDto.UserCode, CInt(oDto.Slno), oDto.IpNo).ExecuteNonQuery() <> 1 Then
                        Return False
                    End If
                    NewCommand(oConn, "insert into room_allocation (ip_no, pt_no, bd_code, rt_code, rc_code, nursing_station, rmc_occupby, " &
                               "rmd_occupdate, shared_from_bed, rmc_sharerent, sharedto_status, sharedfrom_status, fullrent_firstoccuppt, " &
                               "pdc_slno, page_from, user_code, ho_code, ins_module) values " &
                               "(@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17)",
                               oDto.IpNo, oDto.PtNo, oDto.BedNo, oDto.RoomType, oDto.RoomCategory, oDto.NursingStation, oDto.AllocationType,
                               oDto.OccupyDate, oDto.SharedfromBedNo, oDto.selectedSZ, oDto.sharedtobedstatus, oDto.sharedfrombedstatus,
                               oDto.IPC_FULLRENT_FIRSTOCCUPPT, oDto.Pdc_slno, oDto.pagefrom, oDto.UserCode, oDto.MultiHospitalCode,
                               oDto.INSMODULE).ExecuteNonQuery()
                    oTran.Commit()
                    Return True
                End Using
            Catch ex As Exception
                Dim genFunction As New GenFunction
                genFunction.AddToLogFile("Method : SaveBedShift , Exception: " & ex.Message, ex, oDto.UserCode, "")
                Return False
            End Try
        End Function

        ''' <summary>The room types (code, description) of a room category in the hospital.</summary>
        Public Function GetRoomTypes(ByVal sRcCode As String, ByVal sHoCode As String) As DataTable
            Return GetTable("select rt_code, rt_desc from room_type where rc_code = @p0 and ho_code = @p1 order by rt_desc", sRcCode, sHoCode)
        End Function

        ''' <summary>The beds to shift to in the hospital: vacant beds, and shared beds even when held.</summary>
        Public Function GetShiftToBeds(ByVal sHoCode As String) As DataTable
            Return GetTable("select * from (select b.bd_code, b.bed_no, b.rc_code, c.rmc_desc, b.ns_code, n.ns_name, b.bdc_sharedbed, " &
                            "case when exists (select 1 from room_allocation r where r.bd_code = b.bd_code and r.rmd_releasedate is null) " &
                            "then 'Y' else 'N' end as held from bed b join room_category c on c.rc_code = b.rc_code " &
                            "join nursing_station n on n.ns_code = b.ns_code where b.ho_code = @p0) x " &
                            "where bdc_sharedbed = 'Y' or held = 'N' order by ns_name, bed_no", sHoCode)
        End Function
    End Class
End Namespace
