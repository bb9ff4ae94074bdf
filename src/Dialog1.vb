''' <summary>
''' Asks which 8 KB half of a larger file to show. The OK button answers the low half and the
''' Cancel button the high half; each sets the result through its DialogResult property.
''' </summary>
Public Class Dialog1

End Class
