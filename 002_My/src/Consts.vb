''' <summary>
''' Shared strings: the all-items label, empty text, a CRLF line break and the application title.
''' </summary>
Module Consts

    Public Const LABEL_ALL As String = "-- wszystkie --"
    Public Const EMPTY As String = ""

    Public Const ENDL As String = vbCrLf

    Public Const TITLE As String = "Sigma Ewidencja Środków Trwałych"
End Module
