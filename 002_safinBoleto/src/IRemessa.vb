''' <summary>
''' A remittance data store, as built by facRemessa.
''' </summary>
Friend Interface IRemessa
End Interface
