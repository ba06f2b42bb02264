Imports System.Runtime.InteropServices
''' <summary>
''' The "PartInfo" object RunScript hands to a feature's VBScript. Its members are whatever the
''' user's scripts call; none are in the repository.
''' </summary>
<ComVisible(True)>
Public Class clsScript

End Class
