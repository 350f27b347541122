Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>A bed shift as the Bed Shift page saves it.</summary>
    Public Class BedAllocationDto
        ''' <summary>
        ''' The admission's number; SaveBedShift matches it on the row it releases and writes it
        ''' into the new row.
        ''' </summary>
        Public Property IpNo As String
        Public Property PtNo As String
        ''' <summary>
        ''' SaveBedShift reads this with CInt to pick the held row to release, so it must hold a
        ''' whole number.
        ''' </summary>
        Public Property Slno As String
        Public Property SharedfromBedNo As String
        Public Property BedNo As String
        Public Property RoomType As String
        Public Property RoomCategory As String
        Public Property NursingStation As String
        Public Property AllocationType As String
        ''' <summary>
        ''' Written as the release date of the old row and as the occupy date of the new row, so the
        ''' two meet with no gap.
        ''' </summary>
        Public Property OccupyDate As Date
        Public Property UserCode As String
        ''' <summary>
        ''' Stored as ho_code on the new row.
        ''' </summary>
        Public Property MultiHospitalCode As String
        Public Property selectedSZ As String
        Public Property sharedtobedstatus As String
        Public Property sharedfrombedstatus As String
        Public Property IPC_FULLRENT_FIRSTOCCUPPT As String
        Public Property Pdc_slno As String
        Public Property pagefrom As String
        Public Property INSMODULE As String
        Public Property UPDMODULE As String
    End Class
End Namespace
