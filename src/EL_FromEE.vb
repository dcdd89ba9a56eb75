Public Class EL_FromEE

  Friend EL_Active As Boolean = False
  Friend Shared allELRecords(1023) As EventLogInfo

  Friend Structure EventLogInfo
    Friend EventIndex As String
    Friend EL_Date As String
    Friend EL_Time As String
    Friend EventCode As String
    Friend EventDescription As String
  End Structure

End Class
