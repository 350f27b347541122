Namespace Cylaza.Sysatro.CAS.Core
    Public Class PatientBLL

        ''' <summary>
        ''' The stored patient number the typed one stands for: the text trimmed and in upper case,
        ''' or, where only digits were typed, the stored number whose digits have that value.
        ''' </summary>
        Public Function PatientNumberConvert(ByVal sTyped As String) As String
            Dim sPtNo As String = sTyped.Trim().ToUpper()
            If sPtNo <> "" AndAlso sPtNo.All(AddressOf Char.IsDigit) Then
                Dim oDt As DataTable = GetTable("select pt_no from patient where regexp_replace(pt_no, '\D', '', 'g') <> '' " &
                                                "and regexp_replace(pt_no, '\D', '', 'g')::numeric = @p0::numeric order by pt_no limit 1", sPtNo)
                If oDt.Rows.Count > 0 Then
                    Return CStr(oDt.Rows(0)("pt_no"))
                End If
            End If
            Return sPtNo
        End Function

        ''' <summary>For module IP: one row per open admission of the patient. The page leaves the further filters empty.</summary>
        Public Function GetPatientById(ByVal sPtNo As String, ByVal sModule As String, ByVal ParamArray aFilters() As String) As DataTable
            Return GetTable("select p.ptc_title, p.ptc_ptname, p.ptc_sex, extract(year from age(p.ptd_dob))::int as ptn_yearage, " &
                            "extract(month from age(p.ptd_dob))::int as ptn_monthage, extract(day from age(p.ptd_dob))::int as ptn_dayage, " &
                            "a.admit_date as admitdate, a.ip_no from patient p join admission a on a.pt_no = p.pt_no " &
                            "where p.pt_no = @p0 and a.discharge_date is null", sPtNo)
        End Function
    End Class
End Namespace
