''' <summary>
''' Holds shared values that any part of the application can read or set.
''' </summary>
Public Class GlobalVariables
    Public Shared gsAddress As String
    Public Shared gsQueryGUID As String
    Public Shared gblTurnOffKiosk As Boolean
End Class
