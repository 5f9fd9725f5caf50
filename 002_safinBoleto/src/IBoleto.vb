''' <summary>
''' A bank slip data store, as built by facBoleto.
''' </summary>
Friend Interface IBoleto
End Interface
