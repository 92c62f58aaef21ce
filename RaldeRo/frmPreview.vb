' Declares a class with no members of its own and imports the Crystal Reports engine namespace.
Imports CrystalDecisions.CrystalReports.Engine
Public Class frmPreview

End Class
