''' <summary>
''' Declares a memberless class, accessible only within its own assembly.
''' </summary>
Friend Class NewDataSet
End Class
