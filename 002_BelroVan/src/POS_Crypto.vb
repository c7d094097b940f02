Imports BelroVan.Business
Imports BelroVan.Shared.Contracts

''' <summary>
'''  Class for encrypting/decrypting data for the POS system only
''' </summary>
''' <remarks></remarks>
Public Class POS_Crypto
  Implements IPOS_Crypto

  ''' <summary>
  ''' Passes the string to Crypto2011.DecryptData and returns its result unchanged.
  ''' </summary>
  Public Function DecryptData(inString As String) As String Implements IPOS_Crypto.DecryptData
    Dim DecStr = Crypto2011.DecryptData(inString)
    Return DecStr
  End Function

End Class
