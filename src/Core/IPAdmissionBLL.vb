Namespace Cylaza.Sysatro.CAS.Core
    Public Class IPAdmissionBLL

        ''' <summary>The hospital's in-patient parameter row.</summary>
        Public Function GetIPParamVariable(ByVal sHoCode As String) As DataTable
            Return GetTable("select * from ip_param where ho_code = @p0", sHoCode)
        End Function

        ''' <summary>Y where the hospital prints a room allotment slip after a shift, else N.</summary>
        Public Function RoomAllotSlipIPparam(ByVal sHoCode As String) As String
            Dim oDt As DataTable = GetIPParamVariable(sHoCode)
            Return If(oDt.Rows.Count > 0, CStr(oDt.Rows(0)("ipc_roomallotslip")), "N")
        End Function

        ''' <summary>The name of each patient who holds the bed now.</summary>
        Public Function GetOccupiedBedDetails(ByVal sBdCode As String, ByVal sHoCode As String) As DataTable
            Return GetTable("select p.ptc_ptname from room_allocation r join patient p on p.pt_no = r.pt_no " &
                            "where r.bd_code = @p0 and r.ho_code = @p1 and r.rmd_releasedate is null order by r.rm_slno", sBdCode, sHoCode)
        End Function
    End Class
End Namespace
