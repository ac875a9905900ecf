''' <summary>
''' Names the application settings as string constants, and SettingDefaults pairs each of the nine
''' keys with a default value held as text.
''' </summary>
Public Class SettingKeys
    Public Const PortNumber As String = "PortNumber"
    Public Const CryptPassphrase As String = "Passphrase"
    Public Const PicChanged As String = "PicChanged"
    Public Const VatPercentage As String = "VatPercentage"
    Public Const Language As String = "Language"
    Public Const CompPick As String = "CompPick"
    Public Const TaxDesc As String = "TaxDesc"
    Public Const TaxIncluded As String = "true"
    Public Const InvoiceTemplate As String = "InvoiceTemplate"

End Class

Public Class SettingDefaults
    ''' <summary>
    ''' Row i holds a key in column 0 and its default in column 1, so Values(0, 0) is "PortNumber"
    ''' and Values(0, 1) is "10200"; numbers and flags such as "False" stay strings.
    ''' </summary>
    Public Shared Values(,) As String = { _
     {SettingKeys.PortNumber, "10200"}, _
     {SettingKeys.CryptPassphrase, "YOUR_PASSPHRASE"}, _
    {SettingKeys.PicChanged, "No"}, _
      {SettingKeys.VatPercentage, "0"}, _
         {SettingKeys.CompPick, "False"}, _
     {SettingKeys.Language, "English"}, _
     {SettingKeys.TaxDesc, "GST/PST"}, _
    {SettingKeys.TaxIncluded, "true"}, _
    {SettingKeys.InvoiceTemplate, "invoiceA4.rpt"}}

End Class
