''' <summary>
''' Asks what to do with a file that is already registered: Yes overwrites it, No skips it, OK
''' ("Sì a tutti") overwrites it and every later one, Cancel ("No a tutti") skips it and every later
''' one. The buttons close the form with their DialogResult.
''' </summary>
Public Class FrmDialog
End Class
