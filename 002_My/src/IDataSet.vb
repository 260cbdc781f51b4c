''' <summary>
''' Implemented by types that expose one DataSet through a readable and writable property.
''' </summary>
Public Interface IDataSet
    Property DataSet() As DataSet
End Interface
