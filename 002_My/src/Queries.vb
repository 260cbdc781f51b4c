''' <summary>SQL text shared by several classes.</summary>
Module Queries

    ''' <summary>The next document number of a type in a balance year.</summary>
    Public Const QueryGetTheLastNumber As String = "Select IsNull(max(numer_transakcji), 0) + 1 From TTransakcje " & _
        "Where id_okres_bilansowy = @okres_bilansowy And id_rodzaj_transakcji = @id_rodzaj_transakcji"

    ''' <summary>The version of the database, shown in the about window.</summary>
    Public Const QueryVersionController As String = "Select top 1 wartosc_s From TParametrySystemu Where nazwa = 'wersja_bazy_danych'"

End Module
