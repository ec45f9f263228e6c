' Asks for two dates; FECHAD and FECHAH give the chosen range.
Public Class frmFechas
    Inherits Form

    Public FECHAD As Date
    Public FECHAH As Date

    Public Sub New(ByVal unaFecha As Boolean)
        Throw New NotImplementedException()
    End Sub
End Class
