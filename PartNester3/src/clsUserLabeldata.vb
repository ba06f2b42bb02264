''' <summary>
''' Declares a class with no members.
''' </summary>
Public Class clsUserLabeldata


End Class
