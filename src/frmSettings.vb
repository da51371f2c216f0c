' Imports ErrorLog, then declares the public class frmSettings with no members.
Imports ErrorLog
Public Class frmSettings
End Class
