''' <summary>
''' Shared string constants: the form title, the three report-type tags matched against configured
''' report types, and the Y/N flag values.
''' </summary>
Module Consts
    Public Const EmptyString As String = ""
    Public Const TITLE As String = "Reporty"
    Public Const REMOTE_REPORT As String = "Remote"
    Public Const LOCAL_REPORT As String = "Local"
    Public Const OTHER_REPORT As String = "Other"
    Public Const TRUE_STR As String = "true"
    Public Const YES As String = "Y"
    Public Const NO As String = "N"
End Module
